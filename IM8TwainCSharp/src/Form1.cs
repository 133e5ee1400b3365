/*
 * Runs a Windows Forms window that drives a TWAIN scanner control, imtwain, and shows what it
 * returns in an image control, im1. Each Scan menu handler sets capabilities on imtwain, calls
 * ScanPage and, on a nonzero result, assigns that value to im1.hDIB and refreshes the view.
 * EnableSave and DisableSave keep Save As and Close in step with whether an image is on show. Both
 * items start disabled, a successful scan turns them on, and Close turns them off again. The Load
 * handler sets im1.Overwrite before any menu action can run.
 */
namespace IM8_Twain_CSharp
{
	using System;
	using System.Drawing;
	using System.ComponentModel;
	using System.Windows.Forms;

	public class Form1 : System.Windows.Forms.Form
	{
		private System.Windows.Forms.MainMenu mainMenu1;
		private System.Windows.Forms.MenuItem menuItem3;
		private System.Windows.Forms.MenuItem mnuFile;
		private System.Windows.Forms.MenuItem mnuSaveAs;
		private System.Windows.Forms.MenuItem mnuExit;
		private System.Windows.Forms.MenuItem menuItem1;
		private System.Windows.Forms.MenuItem mnuSource;
		private System.Windows.Forms.MenuItem mnuScanPortion;
		private System.Windows.Forms.MenuItem mnuClose;
		private System.Windows.Forms.MenuItem mnuScanMultiple;
		private System.Windows.Forms.MenuItem mnuScanFull;
		/// <summary>
		/// Fills the client area and shows the latest scan. Its hDIB is set from the value ScanPage
		/// returns.
		/// </summary>
		private AxIMActX8.AxImageControl im1;
		/// <summary>
		/// Scanner control. Every scan handler negotiates its settings on this control before
		/// calling ScanPage.
		/// </summary>
		private AxImTwain80.AxImTwain imtwain;

		/// <summary>
		/// Required designer variable.
		/// </summary>
		private System.ComponentModel.Container components = null;

		public Form1()
		{
			//
			// Required for Windows Form Designer support
			//
			InitializeComponent();
		}

		/// <summary>
		/// Clean up any resources being used.
		/// </summary>
		protected override void Dispose( bool disposing )
		{
			if( disposing )
			{
				if (components != null) 
				{
					components.Dispose();
				}
			}
			base.Dispose( disposing );
		}

		#region Windows Form Designer generated code
		/// <summary>
		/// Required method for Designer support - do not modify
		/// the contents of this method with the code editor.
		/// </summary>
		private void InitializeComponent()
		{
			System.Resources.ResourceManager resources = new System.Resources.ResourceManager(typeof(Form1));
			this.mainMenu1 = new System.Windows.Forms.MainMenu();
			this.mnuFile = new System.Windows.Forms.MenuItem();
			this.mnuSaveAs = new System.Windows.Forms.MenuItem();
			this.mnuClose = new System.Windows.Forms.MenuItem();
			this.menuItem3 = new System.Windows.Forms.MenuItem();
			this.mnuExit = new System.Windows.Forms.MenuItem();
			this.menuItem1 = new System.Windows.Forms.MenuItem();
			this.mnuSource = new System.Windows.Forms.MenuItem();
			this.mnuScanPortion = new System.Windows.Forms.MenuItem();
			this.mnuScanMultiple = new System.Windows.Forms.MenuItem();
			this.mnuScanFull = new System.Windows.Forms.MenuItem();
			this.im1 = new AxIMActX8.AxImageControl();
			this.imtwain = new AxImTwain80.AxImTwain();
			((System.ComponentModel.ISupportInitialize)(this.im1)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.imtwain)).BeginInit();
			this.SuspendLayout();
			// 
			// mainMenu1
			// 
			this.mainMenu1.MenuItems.AddRange(new System.Windows.Forms.MenuItem[] {
																					  this.mnuFile,
																					  this.menuItem1});
			// 
			// mnuFile
			// 
			this.mnuFile.Index = 0;
			this.mnuFile.MenuItems.AddRange(new System.Windows.Forms.MenuItem[] {
																					this.mnuSaveAs,
																					this.mnuClose,
																					this.menuItem3,
																					this.mnuExit});
			this.mnuFile.Text = "&File";
			// 
			// mnuSaveAs
			// 
			this.mnuSaveAs.Enabled = false;
			this.mnuSaveAs.Index = 0;
			this.mnuSaveAs.Shortcut = System.Windows.Forms.Shortcut.CtrlA;
			this.mnuSaveAs.Text = "&Save As";
			this.mnuSaveAs.Click += new System.EventHandler(this.mnuSaveAs_Click);
			// 
			// mnuClose
			// 
			this.mnuClose.Enabled = false;
			this.mnuClose.Index = 1;
			this.mnuClose.Shortcut = System.Windows.Forms.Shortcut.CtrlC;
			this.mnuClose.Text = "&Close";
			this.mnuClose.Click += new System.EventHandler(this.mnuClose_Click);
			// 
			// menuItem3
			// 
			this.menuItem3.Index = 2;
			this.menuItem3.Text = "-";
			// 
			// mnuExit
			// 
			this.mnuExit.Index = 3;
			this.mnuExit.Shortcut = System.Windows.Forms.Shortcut.CtrlX;
			this.mnuExit.Text = "E&xit";
			this.mnuExit.Click += new System.EventHandler(this.mnuExit_Click);
			// 
			// menuItem1
			// 
			this.menuItem1.Index = 1;
			this.menuItem1.MenuItems.AddRange(new System.Windows.Forms.MenuItem[] {
																					  this.mnuSource,
																					  this.mnuScanPortion,
																					  this.mnuScanMultiple,
																					  this.mnuScanFull});
			this.menuItem1.Text = "&Scan";
			// 
			// mnuSource
			// 
			this.mnuSource.Index = 0;
			this.mnuSource.Shortcut = System.Windows.Forms.Shortcut.CtrlE;
			this.mnuSource.Text = "S&elect Scanner";
			this.mnuSource.Click += new System.EventHandler(this.mnuSource_Click);
			// 
			// mnuScanPortion
			// 
			this.mnuScanPortion.Index = 1;
			this.mnuScanPortion.Shortcut = System.Windows.Forms.Shortcut.CtrlP;
			this.mnuScanPortion.Text = "Scan &Portion No UI";
			this.mnuScanPortion.Click += new System.EventHandler(this.mnuScanPortion_Click);
			// 
			// mnuScanMultiple
			// 
			this.mnuScanMultiple.Index = 2;
			this.mnuScanMultiple.Shortcut = System.Windows.Forms.Shortcut.CtrlM;
			this.mnuScanMultiple.Text = "Scan &Multiple Pages No UI";
			this.mnuScanMultiple.Click += new System.EventHandler(this.mnuScanMultiple_Click);
			// 
			// mnuScanFull
			// 
			this.mnuScanFull.Index = 3;
			this.mnuScanFull.Shortcut = System.Windows.Forms.Shortcut.CtrlF;
			this.mnuScanFull.Text = "Scan &Full W/ UI";
			this.mnuScanFull.Click += new System.EventHandler(this.mnuScanFull_Click);
			// 
			// im1
			// 
			this.im1.Dock = System.Windows.Forms.DockStyle.Fill;
			this.im1.Name = "im1";
			this.im1.OcxState = ((AxIMActX8.AxImageControl.State)(resources.GetObject("im1.OcxState")));
			this.im1.Size = new System.Drawing.Size(400, 381);
			this.im1.TabIndex = 0;
			// 
			// imtwain
			// 
			this.imtwain.Enabled = true;
			this.imtwain.Location = new System.Drawing.Point(320, 304);
			this.imtwain.Name = "imtwain";
			this.imtwain.OcxState = ((AxImTwain80.AxImTwain.State)(resources.GetObject("imtwain.OcxState")));
			this.imtwain.Size = new System.Drawing.Size(32, 32);
			this.imtwain.TabIndex = 1;
			// 
			// Form1
			// 
			this.AutoScaleBaseSize = new System.Drawing.Size(5, 13);
			this.ClientSize = new System.Drawing.Size(400, 381);
			this.Controls.AddRange(new System.Windows.Forms.Control[] {
																		  this.imtwain,
																		  this.im1});
			this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
			this.Menu = this.mainMenu1;
			this.Name = "Form1";
			this.Text = "ImageMan C# Sample Application";
			this.Load += new System.EventHandler(this.Form1_Load);
			((System.ComponentModel.ISupportInitialize)(this.im1)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.imtwain)).EndInit();
			this.ResumeLayout(false);

		}
		#endregion

		/// <summary>
		/// The main entry point for the application.
		/// </summary>
		[STAThread]
		static void Main() 
		{
			Application.Run(new Form1());
		}

		private void mnuSource_Click(object sender, System.EventArgs e)
		{
			imtwain.SelectScanner();	
		}

		private void mnuSaveAs_Click(object sender, System.EventArgs e)
		{
			// The attributes are first read into a local object because SaveAs takes them by
			// reference.
			object strAttr = im1.ImageAttributes;
			im1.SaveAs("", ref strAttr);
		}

		private void mnuScanPortion_Click(object sender, System.EventArgs e)
		{
			object imgWide, imgHight;

			int lDataType = 0;
			ImTwain80.LayoutClass ly = new ImTwain80.LayoutClass();
			int scannedFrame = 0;
			imtwain.DebugLogFile="C:\\imTwain.txt";

			// Get the Image Height and Width
			imtwain.GetCapability(Convert.ToInt32(ImTwain80.Capabilities.ICAP_PHYSICALWIDTH),out imgWide,out lDataType);
			// Width and height come back as objects and are converted to double below. The data
			// type out value is read but not used.
			imtwain.GetCapability(Convert.ToInt32(ImTwain80.Capabilities.ICAP_PHYSICALHEIGHT),out imgHight,out lDataType);

			
			// Set Top Left Points & set the capability
			ly.Frame.Left = Convert.ToDouble(imgWide) * 0.25;
			// Left and Top start a quarter of the way in; for a width of 8.5 and a height of 11
			// they are 2.125 and 2.75, and Right and Bottom below are 4.25 and 5.5.
			ly.Frame.Top = Convert.ToDouble(imgHight) * 0.25;

			// Set how much we should scan
			ly.Frame.Right = Convert.ToDouble(imgWide) * 0.5;
			// Right and Bottom are both derived from the same physical size, so the frame always
			// lies inside the page.
			ly.Frame.Bottom= Convert.ToDouble(imgHight) * 0.5;

			// Pass the frame coordinate to the scanner
			imtwain.NegotiateCapability(Convert.ToInt32(ImTwain80.Capabilities.Icap_Custom_Paper_Size), ly);

			// RGB pixel type is requested after the frame and before the page count and the scan.
			imtwain.NegotiateCapability(Convert.ToInt32(ImTwain80.Capabilities.Pixel_Type), ImTwain80.PixelTypes.TWPT_RGB);

			imtwain.MaxPages = 1;

			// Passing false scans without the scanner's own dialog, as the menu text says. A zero
			// result leaves the display, the source and the menus as they were.
			scannedFrame = imtwain.ScanPage(false);

			if (scannedFrame != 0)
			{
				im1.hDIB = scannedFrame;
				im1.Refresh();
				imtwain.CloseSource();

				EnableSave();
			}
		}

		private void mnuScanMultiple_Click(object sender, System.EventArgs e)
		{
			int scannedFrame;
			int i = 0;
			imtwain.DebugLogFile="C:\\imtwain.txt";
			
			//We want to iterate through all scanned images.

			//Turn on the document feeder
			imtwain.NegotiateCapability(Convert.ToInt32(ImTwain80.Capabilities.Feeder_Enabled), true);

			//Feed the pages automatically
			imtwain.NegotiateCapability(Convert.ToInt32(ImTwain80.Capabilities.Auto_Feed), true);
			
			//Scan both sides of each page
			imtwain.NegotiateCapability(Convert.ToInt32(ImTwain80.Capabilities.Duplex_Enabled), true);

			// Turn off the progress indicators
			imtwain.NegotiateCapability(Convert.ToInt32(ImTwain80.Capabilities.Indicators), false);
	
			//Scan upto 10 pages
			imtwain.MaxPages = 10;

			// The first page is fetched before the loop so that a zero result skips the loop
			// entirely.
			scannedFrame = imtwain.ScanPage(false);

			

			// The loop ends at the first zero result or after ten pages have been displayed,
			// whichever comes first. Each image replaces the previous one in im1, so only the last
			// page stays on screen.
			while(scannedFrame != 0 && i < 10)
			{
				im1.hDIB = scannedFrame;
				im1.Refresh();
				EnableSave();
				i++;
				scannedFrame = imtwain.ScanPage(false);
			}
			// The source is closed after the loop, whether or not any page was scanned.
			imtwain.CloseSource();
		}

		private void mnuScanFull_Click(object sender, System.EventArgs e)
		{
			int scannedFrame;
			object imgWide, imgHight;
			int lDataType = 0;
			ImTwain80.Frame fm = new ImTwain80.FrameClass();	
			imtwain.DebugLogFile="C:\\imTwain.txt";

			// Set scanner units to Centimeters
			imtwain.SetCapability(Convert.ToInt32(ImTwain80.Capabilities.Unit), Convert.ToInt32(ImTwain80.Units.Centimeters), Convert.ToInt32(ImTwain80.DataTypes.UINT16));
			// The message appears after the units are set, so the user knows the frame below is in
			// centimeters.
			System.Windows.Forms.MessageBox.Show("Using Centimeters!","ImageMan8 Twain");

			// Get the Image Height & Width
			imtwain.GetCapability(Convert.ToInt32(ImTwain80.Capabilities.ICAP_PHYSICALWIDTH), out imgWide, out lDataType);
			imtwain.GetCapability(Convert.ToInt32(ImTwain80.Capabilities.ICAP_PHYSICALHEIGHT),out imgHight,out lDataType);

			// Set Top Left Points & set the capability
			fm.Left = 0;
			fm.Top = 0;

			// Set how much we should scan
			fm.Right = Convert.ToDouble(imgWide);
			// The frame runs from the origin to the full physical width and height, so the whole
			// page is requested.
			fm.Bottom = Convert.ToDouble(imgHight);

			// Pass the frame coordinate to the scanner
			imtwain.SetCapability(Convert.ToInt32(ImTwain80.Capabilities.ICAP_FRAMES), fm, Convert.ToInt32(ImTwain80.DataTypes.FRAME));

			//scan one page only
			imtwain.MaxPages = 1;

			//Transfer the scanned images through memory
			imtwain.TransferMode = ImTwain80.Transfer.memoryXfer;

			//true to turn on Scanner User Interface
			scannedFrame = imtwain.ScanPage(true);
			
			// ScanPage(true) brings up the scanner's interface. As in the portion scan, only a
			// nonzero result is shown, and only then is saving enabled.
			if (scannedFrame != 0 )
			{
				im1.hDIB = scannedFrame;
				im1.Refresh();
				imtwain.CloseSource();

				EnableSave();
			}
		}

		/// <summary>
		/// Drops the form's references to both controls before asking the application to exit.
		/// </summary>
		private void mnuExit_Click(object sender, System.EventArgs e)
		{
			//close twain
			imtwain = null;

			//close image control
			im1 = null;

			//exit application
			System.Windows.Forms.Application.Exit();
		}

		private void EnableSave()
		{
			mnuSaveAs.Enabled = true;	
			mnuClose.Enabled = true;	
		}

		private void DisableSave()
		{
			mnuSaveAs.Enabled = false;	
			mnuClose.Enabled = false;	
		}

		private void mnuClose_Click(object sender, System.EventArgs e)
		{
			// Close resets the picture, refreshes im1 and disables Save As and Close until the
			// next successful scan.
			im1.Picture = "";
			im1.Refresh();
			DisableSave();	
		}

		private void Form1_Load(object sender, System.EventArgs e)
		{
			// Set once when the form loads, before any scan or save can happen.
			im1.Overwrite = IMActX8.enumOverwrite.Yes;	
		}
	}
}
