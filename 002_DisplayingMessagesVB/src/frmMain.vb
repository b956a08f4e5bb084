' Each button builds a Message from the XML file named by AppConfig.MessagesXmlFile and shows the
' text it returns in a message box. The first group looks messages up by form name, message name,
' number or ID in different combinations. The second group raises an exception, either from a SQL
' delete against the connection string typed into the form or thrown directly, and hands it to
' GetMessage.
Imports System.Data.SqlClient

Public Class frmMain

#Region "Test Message Class"
  Private Sub btnMsgClassNameNumber_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMsgClassNameNumber.Click
    Try
      ' A new Message is built on every click, so nothing carries over between button presses.
      Dim oMessage As New Message(AppConfig.MessagesXmlFile)

      ' Looks up by form name, message name and number 1; the other handlers drop some of these
      ' arguments or pass a bare ID.
      MessageBox.Show(oMessage.GetMessage("frmMain", "MainMessage", 1))
    Catch ex As Exception
      ' Any failure in building or querying the Message is shown in full under this caption
      ' instead of escaping the handler.
      MessageBox.Show(ex.ToString(), "ERROR in Message Class")
    End Try
  End Sub

  Private Sub btnMsgNameNumber_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMsgNameNumber.Click

    Try

      Dim oMessage As New Message(AppConfig.MessagesXmlFile)

      MessageBox.Show(oMessage.GetMessage("MainMessage", 2))

    Catch ex As Exception
      MessageBox.Show(ex.ToString(), "ERROR in Message Class")
    End Try
  End Sub

  Private Sub btnMsgName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMsgName.Click

    Try
      Dim oMessage As New Message(AppConfig.MessagesXmlFile)

      MessageBox.Show(oMessage.GetMessage("MainMessage"))
    Catch ex As Exception
      MessageBox.Show(ex.ToString(), "ERROR in Message Class")
    End Try
  End Sub

  Private Sub btnMessageID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMessageID.Click
    Try
      Dim oMessage As New Message(AppConfig.MessagesXmlFile)

      MessageBox.Show(oMessage.GetMessage(4))
    Catch ex As Exception
      MessageBox.Show(ex.ToString(), "ERROR in Message Class")
    End Try
  End Sub

  Private Sub btnMsgClassName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMsgClassName.Click
    Try
      Dim oMessage As New Message(AppConfig.MessagesXmlFile)

      MessageBox.Show(oMessage.GetMessage("frmMain", "MainMessage"))
    Catch ex As Exception
      MessageBox.Show(ex.ToString(), "ERROR in Message Class")
    End Try
  End Sub
#End Region

#Region "Test based on Excepiton"
  Private Sub btnException_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnException.Click
    ExceptionDisplay()
  End Sub
  Private Sub ExceptionDisplay()
    Dim cmd As SqlCommand
    ' The delete runs against whatever database the text box names, and the catch turns any
    ' connection or execution failure into a looked-up message.
    Dim cmdText As String = "DELETE FROM Orders WHERE OrderID = 10253"

    Try
      cmd = New SqlCommand(cmdText)
      cmd.Connection = New SqlConnection(txtConnectString.Text)
      cmd.Connection.Open()
      cmd.ExecuteNonQuery()

    Catch ex As Exception
      Dim oMessage As New Message(AppConfig.MessagesXmlFile)
      MessageBox.Show(oMessage.GetMessage(ex))
    Finally
      ' cmd stays Nothing if the SqlCommand constructor throws, so this guard avoids a
      ' NullReferenceException before Close.
      If cmd IsNot Nothing AndAlso cmd.Connection IsNot Nothing Then cmd.Connection.Close()
    End Try
  End Sub

  Private Sub btnExceptionClassName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExceptionClassName.Click
    ExceptionClassNameDisplay()
  End Sub
  Private Sub ExceptionClassNameDisplay()
    Dim cmd As SqlCommand
    Dim cmdText As String = "DELETE FROM Orders WHERE OrderID = 10253"

    Try
      cmd = New SqlCommand(cmdText)
      cmd.Connection = New SqlConnection(txtConnectString.Text)
      cmd.Connection.Open()
      cmd.ExecuteNonQuery()

    Catch ex As Exception
      Dim oMessage As New Message(AppConfig.MessagesXmlFile)
      ' Passing Me.Name adds the form's name to the exception lookup, unlike ExceptionDisplay.
      MessageBox.Show(oMessage.GetMessage(ex, Me.Name))
    Finally
      If cmd IsNot Nothing AndAlso cmd.Connection IsNot Nothing Then cmd.Connection.Close()
    End Try
  End Sub

  Private Sub btnArgNotNull_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnArgNotNull.Click
    Try
      ' Thrown on purpose so GetMessage receives an ArgumentNullException for a parameter named
      ' TestParameter.
      Throw New ArgumentNullException("TestParameter")
    Catch ex As Exception
      Dim oMessage As New Message(AppConfig.MessagesXmlFile)
      MessageBox.Show(oMessage.GetMessage(ex))
    End Try
  End Sub

#End Region


End Class
