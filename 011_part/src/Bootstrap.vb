Public NotInheritable Class Bootstrap
End Class
