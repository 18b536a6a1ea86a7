/*
 * Shows a product information dialog. The form lays out fixed labels, two link labels and an OK
 * button, then on load fills in notice text, a version read from the current user's registry, and
 * a licence status from an external authorization check. Each control is reached through a
 * property whose setter detaches the form's handler from the old control and attaches it to the
 * new one, so the assignments in InitializeComponent are what wire the click handlers. OnLoad
 * writes into labels that InitializeComponent creates, so it relies on the constructor having run
 * it first.
 */
using System;
using System.Collections;
using System.ComponentModel;
using System.Diagnostics;
using System.Drawing;
using System.Windows.Forms;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using Microsoft.Win32;
using CopyProtection;

namespace ProductInfo
{
	/// <summary>
	/// The controls are created only in InitializeComponent, called from the constructor, so every
	/// control property below is null until then.
	/// </summary>
	[global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
	

	public class ProductInfo : Form
	{
		
		//Form overrides dispose to clean up the component list.
		[System.Diagnostics.DebuggerNonUserCode()]
		protected override void Dispose(bool disposing)
		{
			try
			{
				if (disposing)
				{
					// The null check keeps Dispose from throwing when no component container
					// exists, and base.Dispose sits in finally so the form itself is still
					// disposed if disposing the container throws.
					if (components != null)
					{
						components.Dispose();
					}
				}
			}
			finally
			{
				base.Dispose(disposing);
			}
		}
        private IContainer components;
		//NOTE: The following procedure is required by the Windows Form Designer
		//It can be modified using the Windows Form Designer.  
		//Do not modify it using the code editor.
		[System.Diagnostics.DebuggerStepThrough()]
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(ProductInfo));
            this.LinkLabel2 = new System.Windows.Forms.LinkLabel();
            this.LinkLabel1 = new System.Windows.Forms.LinkLabel();
            this.btnOK = new System.Windows.Forms.Button();
            this.lblExpire = new System.Windows.Forms.Label();
            this.lblCopyRight = new System.Windows.Forms.Label();
            this.lblCopy = new System.Windows.Forms.Label();
            this.lblVersion = new System.Windows.Forms.Label();
            this.lblProductName = new System.Windows.Forms.Label();
            this.PictureBox1 = new System.Windows.Forms.PictureBox();
            ((System.ComponentModel.ISupportInitialize)(this.PictureBox1)).BeginInit();
            this.SuspendLayout();
            // 
            // LinkLabel2
            // 
            this.LinkLabel2.Location = new System.Drawing.Point(181, 227);
            this.LinkLabel2.Name = "LinkLabel2";
            this.LinkLabel2.Size = new System.Drawing.Size(160, 23);
            this.LinkLabel2.TabIndex = 21;
            this.LinkLabel2.TabStop = true;
            this.LinkLabel2.Text = "support@vendor.example";
            // 
            // LinkLabel1
            // 
            this.LinkLabel1.Location = new System.Drawing.Point(349, 227);
            this.LinkLabel1.Name = "LinkLabel1";
            this.LinkLabel1.Size = new System.Drawing.Size(128, 16);
            this.LinkLabel1.TabIndex = 20;
            this.LinkLabel1.TabStop = true;
            this.LinkLabel1.Text = "www.vendor.example";
            // 
            // btnOK
            // 
            this.btnOK.BackColor = System.Drawing.SystemColors.Control;
            this.btnOK.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            this.btnOK.Location = new System.Drawing.Point(413, 403);
            this.btnOK.Name = "btnOK";
            this.btnOK.Size = new System.Drawing.Size(75, 23);
            this.btnOK.TabIndex = 19;
            this.btnOK.Text = "OK";
            this.btnOK.UseVisualStyleBackColor = false;
            // 
            // lblExpire
            // 
            this.lblExpire.AutoSize = true;
            this.lblExpire.Location = new System.Drawing.Point(5, 323);
            this.lblExpire.Name = "lblExpire";
            this.lblExpire.Size = new System.Drawing.Size(35, 13);
            this.lblExpire.TabIndex = 18;
            this.lblExpire.Text = "Expiry";
            // 
            // lblCopyRight
            // 
            this.lblCopyRight.Location = new System.Drawing.Point(5, 251);
            this.lblCopyRight.Name = "lblCopyRight";
            this.lblCopyRight.Size = new System.Drawing.Size(480, 72);
            this.lblCopyRight.TabIndex = 17;
            this.lblCopyRight.Text = "Label1";
            // 
            // lblCopy
            // 
            this.lblCopy.Location = new System.Drawing.Point(13, 51);
            this.lblCopy.Name = "lblCopy";
            this.lblCopy.Size = new System.Drawing.Size(464, 23);
            this.lblCopy.TabIndex = 16;
            this.lblCopy.Text = "Copyright ";
            // 
            // lblVersion
            // 
            this.lblVersion.AutoSize = true;
            this.lblVersion.Location = new System.Drawing.Point(158, 19);
            this.lblVersion.Name = "lblVersion";
            this.lblVersion.Size = new System.Drawing.Size(39, 13);
            this.lblVersion.TabIndex = 15;
            this.lblVersion.Text = "Label1";
            // 
            // lblProductName
            // 
            this.lblProductName.AutoSize = true;
            this.lblProductName.Location = new System.Drawing.Point(13, 19);
            this.lblProductName.Name = "lblProductName";
            this.lblProductName.Size = new System.Drawing.Size(146, 13);
            this.lblProductName.TabIndex = 14;
            this.lblProductName.Text = "Renbenia Volleyball DVD Version";
            // 
            // PictureBox1
            // 
            this.PictureBox1.Image = ((System.Drawing.Image)(resources.GetObject("PictureBox1.Image")));
            this.PictureBox1.Location = new System.Drawing.Point(-3, 3);
            this.PictureBox1.Name = "PictureBox1";
            this.PictureBox1.Size = new System.Drawing.Size(504, 320);
            this.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage;
            this.PictureBox1.TabIndex = 13;
            this.PictureBox1.TabStop = false;
            // 
            // ProductInfo
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.BackColor = System.Drawing.Color.White;
            this.ClientSize = new System.Drawing.Size(498, 430);
            this.Controls.Add(this.LinkLabel2);
            this.Controls.Add(this.LinkLabel1);
            this.Controls.Add(this.btnOK);
            this.Controls.Add(this.lblExpire);
            this.Controls.Add(this.lblCopyRight);
            this.Controls.Add(this.lblCopy);
            this.Controls.Add(this.lblVersion);
            this.Controls.Add(this.lblProductName);
            this.Controls.Add(this.PictureBox1);
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.Name = "ProductInfo";
            this.Text = "Product Info";
            ((System.ComponentModel.ISupportInitialize)(this.PictureBox1)).EndInit();
            this.ResumeLayout(false);
            this.PerformLayout();

        }
		internal virtual LinkLabel LinkLabel2
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get
			{
				return _LinkLabel2;
			}
			// The setter is synchronized on the form instance. Removing the handler before
			// replacing the field and adding it afterwards means a control that is swapped out
			// keeps no reference to LinkLabel2_LinkClicked, and this setter subscribes the new
			// control once.
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			[System.Diagnostics.DebuggerNonUserCode()]
			set
			{
				LinkLabelLinkClickedEventHandler eventHandler = LinkLabel2_LinkClicked;
				if (this._LinkLabel2 != null)
				{
					this._LinkLabel2.LinkClicked -= eventHandler;
				}
				this._LinkLabel2 = value;
				if (this._LinkLabel2 != null)
				{
					this._LinkLabel2.LinkClicked += eventHandler;
				}
			}
		}
		internal virtual LinkLabel LinkLabel1
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get
			{
				return _LinkLabel1;
			}
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			[System.Diagnostics.DebuggerNonUserCode()]
			set
			{
				LinkLabelLinkClickedEventHandler eventHandler = LinkLabel1_LinkClicked;
				if (this._LinkLabel1 != null)
				{
					this._LinkLabel1.LinkClicked -= eventHandler;
				}
				this._LinkLabel1 = value;
				if (this._LinkLabel1 != null)
				{
					this._LinkLabel1.LinkClicked += eventHandler;
				}
			}
		}
		internal virtual Button btnOK
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get
			{
				return _btnOK;
			}
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			[System.Diagnostics.DebuggerNonUserCode()]
			set
			{
                // Same detach-then-attach wiring as LinkLabel2, here for the Click event whose
                // handler closes the form.
                EventHandler eventHandler = this.btnOK_Click;
				if (this._btnOK != null)
				{
					this._btnOK.Click -= eventHandler;
				}
				this._btnOK = value;
				if (this._btnOK != null)
				{
					this._btnOK.Click += eventHandler;
				}
			}
		}
		internal virtual Label lblExpire
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get
			{
				return _lblExpire;
			}
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			[System.Diagnostics.DebuggerNonUserCode()]
			set
			{
				// The label and picture setters only store the field, because those controls have
				// no handlers to move.
				_lblExpire = value;
			}
		}
		internal virtual Label lblCopyRight
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get
			{
				return _lblCopyRight;
			}
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			[System.Diagnostics.DebuggerNonUserCode()]
			set
			{
				_lblCopyRight = value;
			}
		}
		internal virtual Label lblCopy
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get
			{
				return _lblCopy;
			}
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			[System.Diagnostics.DebuggerNonUserCode()]
			set
			{
				_lblCopy = value;
			}
		}
		internal virtual Label lblVersion
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get
			{
				return _lblVersion;
			}
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			[System.Diagnostics.DebuggerNonUserCode()]
			set
			{
				_lblVersion = value;
			}
		}
		internal virtual Label lblProductName
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get
			{
				return _lblProductName;
			}
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			[System.Diagnostics.DebuggerNonUserCode()]
			set
			{
				_lblProductName = value;
			}
		}
		internal virtual PictureBox PictureBox1
		{
			[System.Diagnostics.DebuggerNonUserCode()]
			get
			{
				return _PictureBox1;
			}
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			[System.Diagnostics.DebuggerNonUserCode()]
			set
			{
				_PictureBox1 = value;
			}
		}
		private LinkLabel _LinkLabel2;
		private LinkLabel _LinkLabel1;
		private Button _btnOK;
		private Label _lblExpire;
		private Label _lblCopyRight;
        private Label _lblCopy;
		private Label _lblVersion;
		private Label _lblProductName;
		private PictureBox _PictureBox1;
		[System.Diagnostics.DebuggerNonUserCode()]
		public ProductInfo() : base()
		{
			//This call is required by the Windows Form Designer.
			InitializeComponent();
		}
		private void btnOK_Click(object sender, EventArgs e)
		{
			Close();
		}

		private void LinkLabel1_LinkClicked(object sender, LinkLabelLinkClickedEventArgs e)
		{
			// The address goes straight to Process.Start, which hands it to the shell to resolve.
			Process.Start("www.vendor.example");
		}


		private void LinkLabel2_LinkClicked(object sender, LinkLabelLinkClickedEventArgs e)
		{
			// Any failure to start a mail handler is swallowed, so the click then does nothing
			// visible.
			try
			{
				Process.Start("mailto:support@vendor.example");
			}
			catch (Exception)
			{
			}
		}

        protected override void OnLoad(EventArgs e)
        {
            lblCopy.Text = "Copyright " + Conversions.ToString(Strings.Chr(169)) + " 2004 - Present RENBENIA Sports Software Inc. All rights reserved.";
            lblCopyRight.Text = "Warning: This computer program is protected by copyright law and international treaties. Unauthorized reproduction or distribution of this program or any portion of it, may result in severe civil and criminal penalties, and will be prosecuted to the maximum extend possible under the law.";
            object objParam;
            // Seeding objParam with the label's current text means that if the subkey is missing
            // or reading throws, the helper leaves it unchanged and the label keeps its designer
            // text. If the subkey exists but has no 'Current Version' entry, objParam comes back
            // null. The bool the helper returns is not checked here.
            objParam = lblVersion.Text;
            ReadRegistrySettingToCurrentUser("Current Version", ref objParam);
            lblVersion.Text = Conversions.ToString(objParam);
            // The result list is read by position: element 0 is a status word, and elements 1 and
            // 2 are compared with strings. All comparisons are case-sensitive, and lblExpire keeps
            // its designer text 'Expiry' when the status matches none of the three checks below.
            ArrayList _result = CopyProtection.Authorizer.CheckAuthorization();
            if (Operators.ConditionalCompareObjectEqual(_result[0], "FAIL", false))
            {
                lblExpire.Text = "Unable to read License Information.";
            }
            // AndObject evaluates both operands, so element 1 is read here whatever the status is,
            // not only when it is 'LEASE EXPIRED'.
            if (Conversions.ToBoolean(Operators.AndObject(Operators.CompareObjectEqual(_result[0], "LEASE EXPIRED", false), Operators.CompareObjectNotEqual(_result[1], "", false))))
            {
                lblExpire.Text = "Lease Expired";
            }
            // For 'SUCCESS' with a non-empty element 1, both branches below do the same thing:
            // they show element 2 if it is non-empty. For example, ['SUCCESS', 'Licensed', 'X']
            // and ['SUCCESS', any other non-empty word, 'X'] both set the label to 'X', while an
            // empty element 2 leaves the label unchanged.
            if (Conversions.ToBoolean(Operators.AndObject(Operators.CompareObjectEqual(_result[0], "SUCCESS", false), Operators.CompareObjectNotEqual(_result[1], "", false))))
            {
                if (Operators.ConditionalCompareObjectEqual(_result[1], "Licensed", false))
                {
                    if (Operators.ConditionalCompareObjectNotEqual(_result[2], "", false))
                    {
                        lblExpire.Text = Conversions.ToString(_result[2]);
                    }
                }
                else if (Operators.ConditionalCompareObjectNotEqual(_result[2], "", false))
                {
                    lblExpire.Text = Conversions.ToString(_result[2]);
                }
            }
        }

        /// <summary>
        /// Returns true only when the product's subkey under HKEY_CURRENT_USER opens and holds a
        /// non-null value named regKey. The subkey is opened read-only and closed after the read.
        /// value is overwritten only when the subkey exists, and any exception becomes false, with
        /// value left as it was or as already read.
        /// </summary>
        public bool ReadRegistrySettingToCurrentUser(string regKey, ref object value)
        {
            RegistryKey oSubKey;
            string strSubKey = @"SOFTWARE\RENBENIA Sports Software Inc.\RENBENIA Volleyball DVD";
            try
            {
                oSubKey = Registry.CurrentUser.OpenSubKey(strSubKey);
                if (oSubKey != null)
                {
                    value = oSubKey.GetValue(regKey);
                    oSubKey.Close();
                    if (value != null)
                    {
                        return true;
                    }
                    return false;
                }
                else
                {
                    return false;
                }

            }

            catch (Exception)
            {
                return false;
            }
        }
    }
}
