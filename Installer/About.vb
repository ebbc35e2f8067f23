''' <summary>
''' Opens a web page in the default browser when the publisher or developer link controls are
''' clicked.
''' </summary>
Class About
    ''' <summary>
    ''' The picture box and both publisher links share this one handler, so all three open the same
    ''' page.
    ''' </summary>
    Public Sub Pub_Click() Handles pbPub.Click, lllPub2.LinkClicked, lllPub1.LinkClicked
        System.Diagnostics.Process.Start("http://www.galvito.example/")
    End Sub

    Public Sub lllDev_LinkClicked() Handles lllDev.LinkClicked
        System.Diagnostics.Process.Start("http://www.lantevan.example/")
    End Sub
End Class
