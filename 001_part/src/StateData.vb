''' <summary>
''' StateHolder's record: a structure, so its New fills the lists in place.
''' </summary>
Friend Structure StateData
    Public Lists As StateLists
End Structure

Friend Structure StateLists
    Public Keys As ArrayList
    Public Items As ArrayList
End Structure
