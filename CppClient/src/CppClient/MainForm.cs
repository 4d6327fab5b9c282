/*
 * Main window of a desktop client for a remote IP lookup service. The constructor builds the
 * controls, loads the connection settings and shows each one by appending it to its label's
 * caption. Service() builds a new proxy from those three settings on every call, so a change to
 * the fields affects only proxies created after it. AppendLogText writes one line to the log box
 * from any thread, since it moves itself onto the UI thread when needed.
 */
using System;
using System.ComponentModel;
using System.Windows.Forms;

namespace CppClient
{
    public delegate void SetRichTextCallback(string text);

	public partial class MainForm : System.Windows.Forms.Form
	{
		public MainForm()
		{
			InitializeComponent();
			// LoadDefaults must run before the three label lines below, because they read the
			// fields it sets; before it those fields are null, and each label would keep only its
			// own caption.
			LoadDefaults();

			labelAccessKey.Text = labelAccessKey.Text + _accessKey;
			labelEndPoint.Text = labelEndPoint.Text + _url;
			labelUserName.Text = labelUserName.Text + _userName;
		}

		/// <summary>
		/// The designer's component container is released only on an explicit Dispose, not from the
		/// finalizer path; the base form then releases its controls and window handle.
		/// </summary>
		protected override void Dispose(bool disposing)
		{
			if (disposing && components != null)
			{
				components.Dispose();
			}
			base.Dispose(disposing);
		}

    private System.Windows.Forms.RichTextBox richTextBoxLog;
    private System.Windows.Forms.Label labelUserName;
    private System.Windows.Forms.Label labelEndPoint;
    private System.Windows.Forms.Label labelAccessKey;
    private System.Windows.Forms.GroupBox groupBoxLookupFlag;
    private System.Windows.Forms.RadioButton radioButtonSmallFlag;
    private System.Windows.Forms.RadioButton radioButtonLargeFlag;
    private System.Windows.Forms.Button buttonLookupFlag;
    private System.Windows.Forms.PictureBox pictureBoxFlag;
    private System.Windows.Forms.Button buttonLookupCountry;
    private System.Windows.Forms.GroupBox groupBoxLookupCountryCode;
    private System.Windows.Forms.GroupBox groupBoxLookupCountries;
    private System.Windows.Forms.TextBox textBoxLookupCountries;
    private System.Windows.Forms.GroupBox groupBoxLookupFullInfo;
    private System.Windows.Forms.TextBox textBoxLookupCountry;
    private System.Windows.Forms.Button buttonLookupCountries;
    private System.Windows.Forms.Button buttonLookupFullInfo;
    private System.Windows.Forms.TextBox textBoxLookupFullInfo;
    private System.Windows.Forms.Label labelLookupCountriesInstructions;
	private System.ComponentModel.Container components;
	private string _url;
    private string _userName;
    private string _accessKey;
    private System.Windows.Forms.GroupBox groupBoxGetDBVersions;
    private System.Windows.Forms.TextBox textBoxLookupFlag;
    private System.Windows.Forms.Button buttonGetDBVersions;

		private void LoadDefaults()
		{
            _url = "http://webservices.dravitix.com/WhereIs/WhereIs.asmx";
            _userName = "test";
            _accessKey = "YOUR_ACCESS_KEY";
		}

		/// <summary>
		/// Each call returns a new proxy built from the user name, access key and endpoint held at
		/// that moment.
		/// </summary>
		private Jalbevo.WebServices.WhereIs.WhereIsProxy Service()
		{
			return new Jalbevo.WebServices.WhereIs.WhereIsProxy(_userName, _accessKey, _url);
		}

		private void AppendLogText(string text)
		{
			// From a worker thread the method calls itself again through Invoke, which blocks
			// until the UI thread has run it; on that second pass InvokeRequired is false and the
			// else branch appends.
			if (richTextBoxLog.InvokeRequired)
			{
				SetRichTextCallback stcb = new SetRichTextCallback(AppendLogText);
				this.Invoke(stcb, new object[] { text });
			}
			else
			{
				richTextBoxLog.AppendText(text + Environment.NewLine);
				// Focus, then a caret at the end with no selection, then ScrollToCaret keeps the
				// newest line in view after each append.
				richTextBoxLog.Focus();
				richTextBoxLog.SelectionStart = richTextBoxLog.Text.Length;
				richTextBoxLog.SelectionLength = 0;
				richTextBoxLog.ScrollToCaret();
			}
		}
	}
}
