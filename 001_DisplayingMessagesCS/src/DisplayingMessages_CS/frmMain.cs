/*
 * Runs a test form for a message lookup class. Each button builds a new Message from
 * AppConfig.MessagesXmlFile and shows the text it returns in a message box. Five buttons call
 * different GetMessage overloads with fixed arguments: a form name, the message name
 * "MainMessage", a number, or the ID 4. Two more buttons run a SQL DELETE with the connection
 * string typed into the text box; when it throws, they pass the exception to GetMessage, with or
 * without the form's Name. No state is kept between clicks.
 */
using System;
using System.Windows.Forms;
using System.Data.SqlClient;


namespace DisplayingMessages_CS
{
    public partial class frmMain : Form
    {
        public frmMain()
        {
            InitializeComponent();
        }

        private void btnMsgClassNameNumber_Click(object sender, EventArgs e)
        {

            try
            {
                // A new Message is created on every click, so no instance outlives the handler.
                Message msg = new Message(AppConfig.MessagesXmlFile);
                MessageBox.Show(msg.GetMessage("frmMain", "MainMessage", 1));
            }
            catch (Exception err)
            {
                // The caption marks a failure in the lookup itself, and ToString adds the
                // exception type and stack trace to the text shown.
                MessageBox.Show(err.ToString(), "ERROR in Message Class");
            }
        }

        private void btnMsgNameNumber_Click(object sender, EventArgs e)
        {

            try
            {
                Message msg = new Message(AppConfig.MessagesXmlFile);
                MessageBox.Show(msg.GetMessage("MainMessage", 2));
            }
            catch (Exception err)
            {
                MessageBox.Show(err.ToString(), "ERROR in Message Class");
            }
        }

        private void btnMsgName_Click(object sender, EventArgs e)
        {

            try
            {
                Message msg = new Message(AppConfig.MessagesXmlFile);
                MessageBox.Show(msg.GetMessage("MainMessage"));
            }
            catch (Exception err)
            {
                MessageBox.Show(err.ToString(), "ERROR in Message Class");
            }
        }

        private void btnMessageID_Click(object sender, EventArgs e)
        {

            try
            {
                Message msg = new Message(AppConfig.MessagesXmlFile);
                MessageBox.Show(msg.GetMessage(4));
            }
            catch (Exception err)
            {
                MessageBox.Show(err.ToString(), "ERROR in Message Class");
            }
        }

        private void btnMsgClassName_Click(object sender, EventArgs e)
        {

            try
            {
                Message msg = new Message(AppConfig.MessagesXmlFile);

                MessageBox.Show(msg.GetMessage("frmMain", "MainMessage"));
            }
            catch (Exception err)
            {
                MessageBox.Show(err.ToString(), "ERROR in Message Class");
            }
        }

        private void btnException_Click(object sender, EventArgs e)
        {
            ExceptionDisplay();
        }

        private void ExceptionDisplay()
        {
            //Throws an Exception because of Referential Integrity
            SqlCommand oCmd = null;
            // The comment above expects this delete to fail on referential integrity, so the catch
            // is the intended path. If the row can be deleted, the command succeeds and nothing is
            // shown.
            string myStr = "DELETE FROM Orders WHERE OrderID = 10253";
        
            try
            {
                oCmd = new SqlCommand(myStr);
                // A malformed connection string throws here, before Open, and that exception also
                // reaches the catch below.
                oCmd.Connection = new System.Data.SqlClient.SqlConnection(txtConnectString.Text);
                oCmd.Connection.Open();
                oCmd.ExecuteNonQuery();
            }
            catch (Exception err)
            {
                Message msg = new Message(AppConfig.MessagesXmlFile);
                MessageBox.Show(msg.GetMessage(err));
            }
            finally
            {
                // Connection is still null if building the connection threw, which is why it is
                // checked before Close. Close on a connection that never opened is allowed.
                if (oCmd != null && oCmd.Connection != null) oCmd.Connection.Close();
            }
        }

        private void btnExceptionClassName_Click(object sender, EventArgs e)
        {
            ExceptionClassNameDisplay();
        }

        private void ExceptionClassNameDisplay()
        {
            //Throws an Exception because of Referential Integrity
            SqlCommand oCmd = null;
            // This runs the same statement as ExceptionDisplay; the two methods differ only in
            // which GetMessage overload they call.
            string myStr = "DELETE FROM Orders WHERE OrderID = 10253";
        
            try
            {
                oCmd = new SqlCommand(myStr);
                oCmd.Connection = new System.Data.SqlClient.SqlConnection(txtConnectString.Text);
                oCmd.Connection.Open();
                oCmd.ExecuteNonQuery();
            }
            catch (Exception err)
            {
                Message msg = new Message(AppConfig.MessagesXmlFile);
                // this.Name is "frmMain", set in the designer, and is passed along with the
                // exception as the class name.
                MessageBox.Show(msg.GetMessage(err,this.Name));
            }
            finally
            {
                if (oCmd != null && oCmd.Connection != null) oCmd.Connection.Close();
            }
        }
    }
}
