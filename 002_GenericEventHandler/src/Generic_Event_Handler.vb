''' <summary>
''' Works as a relay: a caller invokes a Fire_ method (or Edit_Tooltip), which raises the matching
''' event with the same arguments, so every subscribed form is told about the change without
''' referencing the caller. Raising is synchronous, so each call returns only after all attached
''' handlers have run, and does nothing when none are attached. The only state is Datacolleation, a
''' Collection created in the constructor that any holder of the instance can read or fill.
''' </summary>
Public Class Generic_Event_Handler

    Sub New()
        ' Created here so that Datacolleation is never Nothing for code that adds to it right
        ' after construction.
        Datacolleation = New Collection
    End Sub
    Public Event Berechtigungen_TreeStruktur_Droped()
    Public Event MainObject_Saved(ByVal Keyvalue As Integer, ByVal parentid As Integer)
    Public Event Strucktur_Changed(ByVal keyvalue As Integer, ByVal treehandle As Integer)
    Public Event MainObject_Deleted(ByVal keyvalue As Integer, ByVal keyvalueparent As Integer)
    Public Event MainObject_Created(Keyvalue As Integer, Parentid As Integer, parentform As Object)
    Public Event Export_Vorbereiten_Clicked(ByVal Type As String, ByVal Bezeichnung As String, ByVal Keyvalue As String)
    Public Event Set_ToolTip(ByVal formname As String, ByVal ctlname As String)
    Public Event Node_Moved(onode As Object, dnode As Object, treehandle As Object)
    Public Event Object_Saved(Keyvalue As Integer, Parentid As Integer, parentform As Object)
    Public Event Object_Deleted(Keyvalue As Integer, Parentid As Integer, parentform As Object)
    Public Event Icon_Changed(ByVal keyvalue As Integer, Iconid As Integer)
    ''' <summary>
    ''' Object_Delete is a separate event from Object_Deleted, so raising one does not reach
    ''' handlers of the other.
    ''' </summary>
    Public Event Object_Delete(Keyvalue As Integer, Parentid As Integer, parentform As Object)
    Public Event Node_Droppend()
    Public Event Select_to_MoveCopy(ByVal move As Boolean, ByVal grid As Object, ByVal sourcekey As Integer)
    Public Event Refresh_Selectednodes()
    Public Event Update_TreeSearch(ByVal parentform As Object)
    Public Datacolleation As Collection
    ''' <summary>
    ''' The Fire_ functions declare no return type and have no Return, so each returns Nothing as
    ''' Object and is meant to be called as a statement.
    ''' </summary>
    Public Function Fire_Berechtigungen_TreeStruktur_Droped()
        RaiseEvent Berechtigungen_TreeStruktur_Droped()
    End Function
    Public Function Fire_MainObject_Saved(Keyvalue As Integer, Parentid As Integer)
        RaiseEvent MainObject_Saved(Keyvalue, Parentid)
    End Function
    ''' <summary>
    ''' Omitted arguments arrive as keyvalue -1 and treehandle 0, because Nothing for an Integer is
    ''' 0. For example, Fire_Struktur_Changed() raises Strucktur_Changed(-1, 0).
    ''' </summary>
    Public Function Fire_Struktur_Changed(Optional keyvalue As Integer = -1, Optional treehandle As Integer = Nothing)
        RaiseEvent Strucktur_Changed(keyvalue, treehandle)
    End Function
    Public Function Fire_MainObjectDeleted(Keyvalue As Integer, keyvalueparent As Integer)
        RaiseEvent MainObject_Deleted(Keyvalue, keyvalueparent)
    End Function
    Public Function Fire_MainObject_Created(Keyvalue As Integer, Parentid As Integer, parentform As Object)
        RaiseEvent MainObject_Created(Keyvalue, Parentid, parentform)
    End Function

    Public Function Fire_Export_Vorbereiten_Clicked(ByVal Type As String, ByVal Bezeichnung As String, ByVal keyvalue As String)
        RaiseEvent Export_Vorbereiten_Clicked(Type, Bezeichnung, keyvalue)
    End Function
    ''' <summary>
    ''' This raiser is named differently from its event. It raises Set_ToolTip and passes the form
    ''' and control names unchanged.
    ''' </summary>
    Public Function Edit_Tooltip(ByVal formname As String, ByVal ctlname As String)
        RaiseEvent Set_ToolTip(formname, ctlname)
    End Function
    Public Function Fire_Node_Moved(onode As Object, dnode As Object, treehandle As Object)
        RaiseEvent Node_Moved(onode, dnode, treehandle)
    End Function
    Public Function Fire_Object_saved(Keyvalue As Integer, Parentid As Integer, parentform As Object)
        RaiseEvent Object_Saved(Keyvalue, Parentid, parentform)
    End Function
    Public Function Fire_Object_Deleted(Keyvalue As Integer, Parentid As Integer, parentform As Object)
        RaiseEvent Object_Deleted(Keyvalue, Parentid, parentform)
    End Function
    Public Function Fire_Icon_Changed(ByVal Keyvalue As Integer, ByVal IconID As Integer)
        RaiseEvent Icon_Changed(Keyvalue, IconID)
    End Function
    Public Function Fire_Object_Delete(Keyvalue As Integer, Parentid As Integer, parentform As Object)
        RaiseEvent Object_Delete(Keyvalue, Parentid, parentform)
    End Function
    ''' <summary>
    ''' This raiser is a Sub rather than a Function, so it returns nothing, and it raises
    ''' Node_Droppend.
    ''' </summary>
    Public Sub Fire_Node_Droped()
        RaiseEvent Node_Droppend()
    End Sub
    ''' <summary>
    ''' The move flag, grid and sourcekey are passed to handlers exactly as given.
    ''' </summary>
    Public Function Fire_Select_to_Move_Copy(ByVal move As Boolean, ByVal grid As Object, ByVal sourcekey As Integer)
        RaiseEvent Select_to_MoveCopy(move, grid, sourcekey)
    End Function
    Public Function Fire_Refresh_SelectedNodes()
        RaiseEvent Refresh_Selectednodes()
    End Function
    ''' <summary>
    ''' parentform is typed Object, so handlers must cast it to use any form members.
    ''' </summary>
    Public Function Fire_Update_Treesearch(ByVal parentform As Object)
        RaiseEvent Update_TreeSearch(parentform)
    End Function
End Class
