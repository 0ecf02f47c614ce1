Module MailkoModule
    Dim oMailko As Mailko
    Public Sub MailkoCreate()
        ' At most one Mailko exists. She starts in the middle of the playfield, which needs her
        ' size, so she is placed once her image is set.
        If MailkoExists() = False Then
            oMailko = New Mailko(0, 0)
            oMailko.X = SCREEN_X + (SCREEN_W - oMailko.Width) / 2
            oMailko.Y = SCREEN_Y + (SCREEN_H - oMailko.Height) / 2
        End If
    End Sub

    Public Sub MailkoErase()
        oMailko = Nothing
    End Sub

    Public Sub MailkoMain()
        If MailkoExists() = True Then
            oMailko.MoveEx()
            oMailko.Draw()
        End If
    End Sub

    Public Function MailkoExists() As Boolean
        Return Not oMailko Is Nothing
    End Function

    ''' <summary>
    ''' These getters return -1 when there is no Mailko.
    ''' </summary>
    Public Function MailkoX() As Integer
        If MailkoExists() = True Then
            Return oMailko.X
        Else
            Return -1
        End If
    End Function

    Public Function MailkoY() As Integer
        If MailkoExists() = True Then
            Return oMailko.Y
        Else
            Return -1
        End If
    End Function

    Public Function MailkoW() As Integer
        If MailkoExists() = True Then
            Return oMailko.Width
        Else
            Return -1
        End If
    End Function

    Public Function MailkoH() As Integer
        If MailkoExists() = True Then
            Return oMailko.Height
        Else
            Return -1
        End If
    End Function
End Module
