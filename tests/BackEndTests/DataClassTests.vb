Imports _DataClass

Public Class DataClassTests

    <Fact>
    Public Sub Selection_types_map_to_text_and_back()
        ' Get_Selectiontype and Get_SelectionTypeText are instance methods, so a DataClass is
        ' needed even though no connection is set here.
        Dim dc As New DataClass
        ' Every enum member must survive the trip to text and back, so a new member needs both a
        ' text and a matching parse case.
        For Each t As DataClass.Struktur_Selectiontype In [Enum].GetValues(GetType(DataClass.Struktur_Selectiontype))
            Assert.Equal(t, dc.Get_Selectiontype(dc.Get_SelectionTypeText(t)))
        Next
        Assert.Equal(DataClass.Struktur_Selectiontype.Organisation, dc.Get_Selectiontype("Organisation"))
        Assert.Equal(DataClass.Struktur_Selectiontype.Verwaltungdurch, dc.Get_Selectiontype("Verwaltung durch"))
        Assert.Equal(DataClass.Struktur_Selectiontype.Verwaltungmit, dc.Get_Selectiontype("Verwaltung mit"))
        ' Organisation's text is "Funktionstelle", yet "Organisation" also parses back to it, so
        ' both texts are accepted.
        Assert.Equal("Funktionstelle", dc.Get_SelectionTypeText(DataClass.Struktur_Selectiontype.Organisation))
        ' Unrecognised text falls back to Berechtigung instead of throwing.
        Assert.Equal(DataClass.Struktur_Selectiontype.Berechtigung, dc.Get_Selectiontype("Unbekannt"))
    End Sub

    <Fact>
    Public Sub CreateNew_builds_a_record_class_by_name_and_refuses_an_unknown_name()
        Assert.IsType(Of _DataClass.DB.Personal)(DataClass.CreateNew("_DataClass.DB.Personal"))
        Dim obj As Object = Nothing
        ' The instance overload fills its ByRef argument instead of returning the object.
        Call New DataClass().CreateNew("_DataClass.DB.Plattform_Server", obj)
        Assert.IsType(Of _DataClass.DB.Plattform_Server)(obj)
        ' Assert.Throws needs exactly Exception, not a subclass; the message is "Unknown Type "
        ' followed by the requested name.
        Dim ex = Assert.Throws(Of Exception)(Function() DataClass.CreateNew("_DataClass.DB.Nichts"))
        Assert.Equal("Unknown Type _DataClass.DB.Nichts", ex.Message)
    End Sub

End Class
