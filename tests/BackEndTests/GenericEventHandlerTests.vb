Imports _Generic_Event_Handler

Public Class GenericEventHandlerTests

    <Fact>
    Public Sub Each_Fire_method_raises_its_event_with_its_arguments()
        Dim h As New Generic_Event_Handler
        Dim seen As New List(Of String)
        ' Plain objects suffice; the handlers test identity with Is, so each event must pass on
        ' the very instance it was given.
        Dim form As New Object, grid As New Object
        AddHandler h.Berechtigungen_TreeStruktur_Droped, Sub() seen.Add("Droped")
        AddHandler h.MainObject_Saved, Sub(k, p) seen.Add($"Saved {k} {p}")
        AddHandler h.Strucktur_Changed, Sub(k, t) seen.Add($"Changed {k} {t}")
        AddHandler h.MainObject_Deleted, Sub(k, p) seen.Add($"MainDeleted {k} {p}")
        AddHandler h.MainObject_Created, Sub(k, p, f) seen.Add($"Created {k} {p} {f Is form}")
        AddHandler h.Export_Vorbereiten_Clicked, Sub(t, b, k) seen.Add($"Export {t} {b} {k}")
        AddHandler h.Set_ToolTip, Sub(f, c) seen.Add($"ToolTip {f} {c}")
        AddHandler h.Node_Moved, Sub(o, d, t) seen.Add($"Moved {o} {d} {t}")
        AddHandler h.Object_Saved, Sub(k, p, f) seen.Add($"ObjSaved {k} {p} {f Is form}")
        AddHandler h.Object_Deleted, Sub(k, p, f) seen.Add($"ObjDeleted {k} {p} {f Is form}")
        AddHandler h.Icon_Changed, Sub(k, i) seen.Add($"Icon {k} {i}")
        AddHandler h.Object_Delete, Sub(k, p, f) seen.Add($"ObjDelete {k} {p} {f Is form}")
        AddHandler h.Node_Droppend, Sub() seen.Add("Dropped")
        AddHandler h.Select_to_MoveCopy, Sub(m, g, s) seen.Add($"MoveCopy {m} {g Is grid} {s}")
        AddHandler h.Refresh_Selectednodes, Sub() seen.Add("Refresh")
        AddHandler h.Update_TreeSearch, Sub(f) seen.Add($"Search {f Is form}")

        h.Fire_Berechtigungen_TreeStruktur_Droped()
        h.Fire_MainObject_Saved(1, 2)
        ' Called without arguments, Fire_Struktur_Changed raises Strucktur_Changed with -1 and 0,
        ' as the expected "Changed -1 0" shows.
        h.Fire_Struktur_Changed()
        h.Fire_Struktur_Changed(3, 4)
        h.Fire_MainObjectDeleted(5, 6)
        h.Fire_MainObject_Created(7, 8, form)
        h.Fire_Export_Vorbereiten_Clicked("Server", "S1", "9")
        ' Edit_Tooltip is the method that raises Set_ToolTip, though it lacks the Fire_ prefix.
        h.Edit_Tooltip("frm", "ctl")
        h.Fire_Node_Moved("a", "b", "c")
        h.Fire_Object_saved(10, 11, form)
        h.Fire_Object_Deleted(12, 13, form)
        h.Fire_Icon_Changed(14, 15)
        h.Fire_Object_Delete(16, 17, form)
        h.Fire_Node_Droped()
        h.Fire_Select_to_Move_Copy(True, grid, 18)
        h.Fire_Refresh_SelectedNodes()
        h.Fire_Update_Treesearch(form)

        ' The strings match the call order, so each event has reached its handler before its Fire
        ' method returns.
        Assert.Equal({"Droped", "Saved 1 2", "Changed -1 0", "Changed 3 4", "MainDeleted 5 6", "Created 7 8 True",
                      "Export Server S1 9", "ToolTip frm ctl", "Moved a b c", "ObjSaved 10 11 True", "ObjDeleted 12 13 True",
                      "Icon 14 15", "ObjDelete 16 17 True", "Dropped", "MoveCopy True True 18", "Refresh", "Search True"}, seen)
        ' Raising events adds nothing to Datacolleation.
        Assert.Equal(0, h.Datacolleation.Count)
    End Sub

End Class
