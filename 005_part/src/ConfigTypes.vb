' Types the forms declare fields of; no code of the part fills them.
Friend NotInheritable Class ConfigData
End Class

Friend NotInheritable Class ConfigItem
End Class

Public NotInheritable Class OptionSet
End Class

Friend NotInheritable Class ReportData
End Class

Friend NotInheritable Class ResultSet
End Class
