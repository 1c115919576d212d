''' <summary>
''' Two control subclasses change default input handling. cTRW catches the left-button double-click
''' message (0x203) and drops it when the cursor is over a node's state image, passing every other
''' message to the TreeView. cGRD sends Enter to ProcessZeroKey instead of the base handling, in
''' both the dialog-key and grid-key paths.
''' </summary>
Module mClasses

    Public Class cTRW
        Inherits Windows.Forms.TreeView

        Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)

            If m.Msg = &H203 Then 'double-click
                Dim pos As Point = Me.PointToClient(Windows.Forms.Cursor.Position)
                Dim hti As TreeViewHitTestInfo = Me.HitTest(pos)
                If hti.Location = TreeViewHitTestLocations.StateImage Then
                    ' Setting Result and skipping MyBase.WndProc means the TreeView never handles
                    ' a double-click on the state image.
                    m.Result = IntPtr.Zero
                Else
                    MyBase.WndProc(m)
                End If
            Else
                MyBase.WndProc(m)
            End If

        End Sub

    End Class

    Public Class cGRD
        Inherits Windows.Forms.DataGridView

        'Inserito per evitare il plop che si crea quando si preme invio!
        Protected Overrides Function ProcessDialogKey(keyData As System.Windows.Forms.Keys) As Boolean
            ' Masking with Keys.KeyCode strips modifiers, so Shift+Enter and Ctrl+Enter are caught
            ' too.
            Select Case keyData And Keys.KeyCode
                Case Keys.Enter
                    Return ProcessZeroKey(keyData)
            End Select

            Return MyBase.ProcessDialogKey(keyData)
        End Function

        Protected Overrides Function ProcessDataGridViewKey(e As System.Windows.Forms.KeyEventArgs) As Boolean
            Select Case e.KeyCode
                Case Keys.Enter
                    Return ProcessZeroKey(e.KeyData)
            End Select
            Return MyBase.ProcessDataGridViewKey(e)
        End Function

    End Class


End Module
