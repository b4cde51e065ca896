Partial Public Class Principal
    Inherits System.Windows.Forms.Form

    ' Sub to update the list of COM ports
    ' Sólo los añade si hay modificación
    Private Sub UpdateCOMPortList()
        ' Position in SelPuertoMenu matched against the same position in the system list, relying
        ' on the counts checked equal above.
        Dim intcount As Integer = 0      ' Count of COM ports in ComListBox
        Dim boolChanges As Boolean = False   ' Flag tracking changes to the COM port list
        ' Read once for both the count and the names: a port that came between two readings
        ' would be looked up past the end of the list.
        Dim strPortNames As String() = System.IO.Ports.SerialPort.GetPortNames

        ' Compare the number of COM ports between the system and ComListBox
        If SelPuertoMenu.Items.Count = strPortNames.Length Then
            ' The number of items in the list is equal the number of COM ports in the system
            ' Compare the items in the list now with what is currently connected.
            For Each key As String In strPortNames
                ' Compare each item in the list to help future proof against COM port swapping
                If (SelPuertoMenu.Items(intcount).Equals(key) = False) Then
                    ' Mark a change if a new COM port name is detected
                    boolChanges = True
                End If
                ' The comparison is by position, so the same ports reported in a different order
                ' still count as a change and cause a rebuild.
                intcount += 1
            Next key
        Else
            ' The number of items does not equal, flag for redraw
            boolChanges = True
        End If

        ' Leaving the list untouched when nothing changed keeps the user's chosen port from being
        ' reset on every tick.
        If boolChanges = False Then
            ' No changes detected, exit sub
            Exit Sub
        End If

        ' Changes to the com port list have been found. Update it.
        SelPuertoMenu.Items.Clear()     ' Clear all items out of the list
        ' A fresh call is made here, so the rebuilt list reflects the ports present now, not
        ' necessarily the names compared above.
        For Each key As String In System.IO.Ports.SerialPort.GetPortNames
            ' Add COM ports to the list
            SelPuertoMenu.Items.Add(key)
        Next key
        ' Select the 0th index by default.
        If SelPuertoMenu.Items.Count > 0 Then
            ' Any rebuild moves the selection back to the first port. With no ports the list stays
            ' empty and nothing is selected.
            SelPuertoMenu.SelectedIndex = 0
        End If

    End Sub

    ' On a 'Tick' of the main timer
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        ' Update the list box list of com ports
        UpdateCOMPortList()

    End Sub

End Class
