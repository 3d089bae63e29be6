/*
 * Provides a single window that gathers settings and hands the real work to separate helper
 * programs in the application folder: autosplit.exe splits a file, autojoin.exe joins ".0" parts,
 * and hasher.exe computes checksums. The part size and buffer length live in the split and
 * bufferlen fields. Control events keep these updated, and the launch handlers read them at click
 * time. One shared open-file dialog serves every browse action, so a handler that sets its filter
 * must reset it. Checksum results come back through two fixed files on the desktop: the checksum
 * button deletes old ones, starts the hasher and starts a timer, whose ticks read, show, delete
 * and finally compare them. Each control is exposed through a property whose setter attaches its
 * event handler, so the assignments in InitializeComponent are what wire the events.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Diagnostics;
using System.Drawing;
using System.Windows.Forms;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace EZSplit
{
/// <summary>
/// The form holds both its designer layout and all its behavior. There is no separate event wiring
/// step, because assigning a control to its property subscribes its handler.
/// </summary>
[Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
public class Form1 : Form
{

    /// <summary>
    /// Nothing in InitializeComponent creates this container, so it stays null, and the null check
    /// in Dispose is what keeps disposal from touching it.
    /// </summary>
    private System.ComponentModel.IContainer components;
    /// <summary>
    /// bufferlen starts at 10000000 to match TrackBar1.Value, because the slider only updates it
    /// when scrolled.
    /// </summary>
    public Form1()
    {
        bufferlen = 10000000;
        // One dialog is shared by the split, join and both checksum browse buttons. Its last
        // FileName and any Filter left on it carry over from one use to the next.
        ofd1 = new System.Windows.Forms.OpenFileDialog();
        // Assigning through the resultTimer property attaches resultTimer_Tick here. The timer
        // does not run until Button4_Click starts it.
        resultTimer = new System.Windows.Forms.Timer();
        // The hasher process hands its results back through these two fixed desktop files. The
        // tick handler reads them and deletes them, so the names must match what hasher.exe
        // writes.
        resultFile1 = My.MyProject.Computer.FileSystem.SpecialDirectories.Desktop + "/temp12321deleteme.txt";
        resultFile2 = My.MyProject.Computer.FileSystem.SpecialDirectories.Desktop + "/temp12322deleteme.txt";

        //This call is required by the designer.
        InitializeComponent();
    }

    //Form overrides dispose to clean up the component list.
    [System.Diagnostics.DebuggerNonUserCode()]
    protected override void Dispose(bool disposing)
    {
        // The finally block makes sure the base form is disposed even if disposing the component
        // container throws.
        try
        {
            // When disposing is false the call comes from finalization, where other managed
            // objects must not be touched, so only the base class runs.
            if (disposing && components != null)
            {
                components.Dispose();
            }
        }
        finally
        {
            base.Dispose(disposing);
        }
    }

    //Required by the Windows Form Designer
    //NOTE: The following procedure is required by the Windows Form Designer
    //	It can be modified using the Windows Form Designer.  	
    //	Do not modify it using the code editor.
    [System.Diagnostics.DebuggerStepThrough()]
    private void InitializeComponent()
    {
        this.Button1 = new System.Windows.Forms.Button();
        this.Button2 = new System.Windows.Forms.Button();
        this.Label12 = new System.Windows.Forms.Label();
        this.Label11 = new System.Windows.Forms.Label();
        this.Label10 = new System.Windows.Forms.Label();
        this.TrackBar1 = new System.Windows.Forms.TrackBar();
        this.ComboBox1 = new System.Windows.Forms.ComboBox();
        this.RadioButton3 = new System.Windows.Forms.RadioButton();
        this.RadioButton2 = new System.Windows.Forms.RadioButton();
        this.RadioButton1 = new System.Windows.Forms.RadioButton();
        this.Label2 = new System.Windows.Forms.Label();
        this.Button3 = new System.Windows.Forms.Button();
        this.Button4 = new System.Windows.Forms.Button();
        this.TabControl1 = new System.Windows.Forms.TabControl();
        this.TabPage1 = new System.Windows.Forms.TabPage();
        this.Label1 = new System.Windows.Forms.Label();
        this.TabPage2 = new System.Windows.Forms.TabPage();
        this.ComboBox2 = new System.Windows.Forms.ComboBox();
        this.Label13 = new System.Windows.Forms.Label();
        this.TextBox6 = new System.Windows.Forms.TextBox();
        this.TextBox5 = new System.Windows.Forms.TextBox();
        this.Label7 = new System.Windows.Forms.Label();
        this.Button10 = new System.Windows.Forms.Button();
        this.Button9 = new System.Windows.Forms.Button();
        this.TextBox4 = new System.Windows.Forms.TextBox();
        this.TextBox3 = new System.Windows.Forms.TextBox();
        this.Label8 = new System.Windows.Forms.Label();
        this.Label9 = new System.Windows.Forms.Label();
        this.TabPage3 = new System.Windows.Forms.TabPage();
        this.OK_Button = new System.Windows.Forms.Button();
        this.Cancel_Button = new System.Windows.Forms.Button();
        this.Label4 = new System.Windows.Forms.Label();
        this.Label3 = new System.Windows.Forms.Label();
        this.Label5 = new System.Windows.Forms.Label();
        this.Label6 = new System.Windows.Forms.Label();
        this.Button5 = new System.Windows.Forms.Button();
        this.Button6 = new System.Windows.Forms.Button();
        this.TextBox2 = new System.Windows.Forms.TextBox();
        this.TextBox1 = new System.Windows.Forms.TextBox();
        this.TableLayoutPanel1 = new System.Windows.Forms.TableLayoutPanel();
        this.Button7 = new System.Windows.Forms.Button();
        this.Button8 = new System.Windows.Forms.Button();
        this.Label14 = new System.Windows.Forms.Label();
        ((System.ComponentModel.ISupportInitialize)(this.TrackBar1)).BeginInit();
        this.TabControl1.SuspendLayout();
        this.TabPage1.SuspendLayout();
        this.TabPage2.SuspendLayout();
        this.TabPage3.SuspendLayout();
        this.TableLayoutPanel1.SuspendLayout();
        this.SuspendLayout();
        //
        //Button1
        //
        this.Button1.Location = new System.Drawing.Point(45, 96);
        this.Button1.Name = "Button1";
        this.Button1.Size = new System.Drawing.Size(86, 35);
        this.Button1.TabIndex = 10;
        this.Button1.Text = "Split";
        this.Button1.UseVisualStyleBackColor = true;
        //
        //Button2
        //
        this.Button2.Location = new System.Drawing.Point(220, 96);
        this.Button2.Name = "Button2";
        this.Button2.Size = new System.Drawing.Size(86, 35);
        this.Button2.TabIndex = 11;
        this.Button2.Text = "Join";
        this.Button2.UseVisualStyleBackColor = true;
        //
        //Label12
        //
        this.Label12.AutoSize = true;
        this.Label12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
        this.Label12.Location = new System.Drawing.Point(324, 147);
        this.Label12.Name = "Label12";
        this.Label12.Size = new System.Drawing.Size(15, 15);
        this.Label12.TabIndex = 4;
        this.Label12.Text = "?";
        //
        //Label11
        //
        this.Label11.AutoSize = true;
        this.Label11.Location = new System.Drawing.Point(229, 190);
        this.Label11.Name = "Label11";
        this.Label11.Size = new System.Drawing.Size(55, 13);
        this.Label11.TabIndex = 3;
        this.Label11.Text = "10000000";
        //
        //Label10
        //
        this.Label10.AutoSize = true;
        this.Label10.Location = new System.Drawing.Point(197, 148);
        this.Label10.Name = "Label10";
        this.Label10.Size = new System.Drawing.Size(118, 13);
        this.Label10.TabIndex = 2;
        this.Label10.Text = "Data buffer size (bytes):";
        //
        //TrackBar1
        //
        this.TrackBar1.LargeChange = 10000;
        this.TrackBar1.Location = new System.Drawing.Point(184, 158);
        this.TrackBar1.Maximum = 50000000;
        this.TrackBar1.Minimum = 100000;
        this.TrackBar1.Name = "TrackBar1";
        this.TrackBar1.Size = new System.Drawing.Size(153, 45);
        this.TrackBar1.SmallChange = 1000;
        this.TrackBar1.TabIndex = 1;
        this.TrackBar1.TickFrequency = 0;
        this.TrackBar1.TickStyle = System.Windows.Forms.TickStyle.None;
        this.TrackBar1.Value = 10000000;
        //
        //ComboBox1
        //
        this.ComboBox1.FormattingEnabled = true;
        this.ComboBox1.Location = new System.Drawing.Point(12, 171);
        this.ComboBox1.Name = "ComboBox1";
        this.ComboBox1.Size = new System.Drawing.Size(93, 21);
        this.ComboBox1.TabIndex = 28;
        this.ComboBox1.Text = "100";
        //
        //RadioButton3
        //
        this.RadioButton3.AutoSize = true;
        this.RadioButton3.Location = new System.Drawing.Point(120, 194);
        this.RadioButton3.Name = "RadioButton3";
        this.RadioButton3.Size = new System.Drawing.Size(40, 17);
        this.RadioButton3.TabIndex = 27;
        this.RadioButton3.Text = "GB";
        this.RadioButton3.UseVisualStyleBackColor = true;
        //
        //RadioButton2
        //
        this.RadioButton2.AutoSize = true;
        this.RadioButton2.Checked = true;
        this.RadioButton2.Location = new System.Drawing.Point(120, 171);
        this.RadioButton2.Name = "RadioButton2";
        this.RadioButton2.Size = new System.Drawing.Size(41, 17);
        this.RadioButton2.TabIndex = 26;
        this.RadioButton2.TabStop = true;
        this.RadioButton2.Text = "MB";
        this.RadioButton2.UseVisualStyleBackColor = true;
        //
        //RadioButton1
        //
        this.RadioButton1.AutoSize = true;
        this.RadioButton1.Location = new System.Drawing.Point(120, 148);
        this.RadioButton1.Name = "RadioButton1";
        this.RadioButton1.Size = new System.Drawing.Size(39, 17);
        this.RadioButton1.TabIndex = 25;
        this.RadioButton1.Text = "KB";
        this.RadioButton1.UseVisualStyleBackColor = true;
        //
        //Label2
        //
        this.Label2.AutoSize = true;
        this.Label2.Location = new System.Drawing.Point(18, 148);
        this.Label2.Name = "Label2";
        this.Label2.Size = new System.Drawing.Size(50, 13);
        this.Label2.TabIndex = 24;
        this.Label2.Text = "Part size:";
        //
        //Button3
        //
        this.Button3.Location = new System.Drawing.Point(117, 84);
        this.Button3.Name = "Button3";
        this.Button3.Size = new System.Drawing.Size(112, 31);
        this.Button3.TabIndex = 29;
        this.Button3.Text = "Set File Associations";
        this.Button3.UseVisualStyleBackColor = true;
        //
        //Button4
        //
        this.Button4.Location = new System.Drawing.Point(216, 89);
        this.Button4.Name = "Button4";
        this.Button4.Size = new System.Drawing.Size(82, 40);
        this.Button4.TabIndex = 30;
        this.Button4.Text = "Calculate Checksum(s)";
        this.Button4.UseVisualStyleBackColor = true;
        //
        //TabControl1
        //
        this.TabControl1.Controls.Add(this.TabPage1);
        this.TabControl1.Controls.Add(this.TabPage2);
        this.TabControl1.Controls.Add(this.TabPage3);
        this.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill;
        this.TabControl1.HotTrack = true;
        this.TabControl1.Location = new System.Drawing.Point(0, 0);
        this.TabControl1.Multiline = true;
        this.TabControl1.Name = "TabControl1";
        this.TabControl1.SelectedIndex = 0;
        this.TabControl1.Size = new System.Drawing.Size(359, 249);
        this.TabControl1.TabIndex = 31;
        //
        //TabPage1
        //
        this.TabPage1.BackColor = System.Drawing.SystemColors.Control;
        this.TabPage1.Controls.Add(this.Label1);
        this.TabPage1.Controls.Add(this.Label12);
        this.TabPage1.Controls.Add(this.Label10);
        this.TabPage1.Controls.Add(this.Button1);
        this.TabPage1.Controls.Add(this.Button2);
        this.TabPage1.Controls.Add(this.ComboBox1);
        this.TabPage1.Controls.Add(this.Label11);
        this.TabPage1.Controls.Add(this.RadioButton3);
        this.TabPage1.Controls.Add(this.Label2);
        this.TabPage1.Controls.Add(this.RadioButton2);
        this.TabPage1.Controls.Add(this.RadioButton1);
        this.TabPage1.Controls.Add(this.TrackBar1);
        this.TabPage1.Location = new System.Drawing.Point(4, 22);
        this.TabPage1.Name = "TabPage1";
        this.TabPage1.Padding = new System.Windows.Forms.Padding(3);
        this.TabPage1.Size = new System.Drawing.Size(351, 223);
        this.TabPage1.TabIndex = 0;
        this.TabPage1.Text = "Split/Join";
        //
        //Label1
        //
        this.Label1.AutoSize = true;
        this.Label1.BackColor = System.Drawing.Color.Transparent;
        this.Label1.Font = new System.Drawing.Font("Comic Sans MS", 26.25f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
        this.Label1.Location = new System.Drawing.Point(65, 18);
        this.Label1.Margin = new System.Windows.Forms.Padding(0);
        this.Label1.Name = "Label1";
        this.Label1.Size = new System.Drawing.Size(221, 49);
        this.Label1.TabIndex = 32;
        this.Label1.Text = "EZSplit Lite";
        //
        //TabPage2
        //
        this.TabPage2.BackColor = System.Drawing.SystemColors.Control;
        this.TabPage2.Controls.Add(this.Label14);
        this.TabPage2.Controls.Add(this.ComboBox2);
        this.TabPage2.Controls.Add(this.Label13);
        this.TabPage2.Controls.Add(this.TextBox6);
        this.TabPage2.Controls.Add(this.TextBox5);
        this.TabPage2.Controls.Add(this.Label7);
        this.TabPage2.Controls.Add(this.Button10);
        this.TabPage2.Controls.Add(this.Button9);
        this.TabPage2.Controls.Add(this.TextBox4);
        this.TabPage2.Controls.Add(this.TextBox3);
        this.TabPage2.Controls.Add(this.Button4);
        this.TabPage2.Controls.Add(this.Label8);
        this.TabPage2.Controls.Add(this.Label9);
        this.TabPage2.Location = new System.Drawing.Point(4, 22);
        this.TabPage2.Name = "TabPage2";
        this.TabPage2.Padding = new System.Windows.Forms.Padding(3);
        this.TabPage2.Size = new System.Drawing.Size(351, 223);
        this.TabPage2.TabIndex = 1;
        this.TabPage2.Text = "Checksum";
        //
        //ComboBox2
        //
        this.ComboBox2.FormattingEnabled = true;
        this.ComboBox2.Items.AddRange(new object[] {
            "MD5",
            "SHA1",
            "SHA256",
            "SHA384",
            "SHA512",
            "RIPEMD160"
        });
        this.ComboBox2.Location = new System.Drawing.Point(107, 99);
        this.ComboBox2.Name = "ComboBox2";
        this.ComboBox2.Size = new System.Drawing.Size(69, 21);
        this.ComboBox2.TabIndex = 41;
        this.ComboBox2.Text = "MD5";
        //
        //Label13
        //
        this.Label13.AutoSize = true;
        this.Label13.Location = new System.Drawing.Point(6, 103);
        this.Label13.Name = "Label13";
        this.Label13.Size = new System.Drawing.Size(95, 13);
        this.Label13.TabIndex = 40;
        this.Label13.Text = "Hashing Algorithm:";
        //
        //TextBox6
        //
        this.TextBox6.Location = new System.Drawing.Point(189, 164);
        this.TextBox6.Name = "TextBox6";
        this.TextBox6.Size = new System.Drawing.Size(156, 20);
        this.TextBox6.TabIndex = 39;
        //
        //TextBox5
        //
        this.TextBox5.Location = new System.Drawing.Point(7, 164);
        this.TextBox5.Name = "TextBox5";
        this.TextBox5.Size = new System.Drawing.Size(156, 20);
        this.TextBox5.TabIndex = 38;
        //
        //Label7
        //
        this.Label7.Location = new System.Drawing.Point(4, 187);
        this.Label7.Name = "Label7";
        this.Label7.Size = new System.Drawing.Size(342, 32);
        this.Label7.TabIndex = 37;
        this.Label7.Text = "If \".0\" files are selected, the joined file outcome will be checksummed. This is u" + "seful to check if any data has been lost during splitting.";
        this.Label7.TextAlign = System.Drawing.ContentAlignment.BottomCenter;
        //
        //Button10
        //
        this.Button10.Location = new System.Drawing.Point(317, 60);
        this.Button10.Name = "Button10";
        this.Button10.Size = new System.Drawing.Size(26, 26);
        this.Button10.TabIndex = 34;
        this.Button10.Text = "...";
        this.Button10.TextAlign = System.Drawing.ContentAlignment.TopCenter;
        this.Button10.UseVisualStyleBackColor = true;
        //
        //Button9
        //
        this.Button9.Location = new System.Drawing.Point(317, 21);
        this.Button9.Name = "Button9";
        this.Button9.Size = new System.Drawing.Size(26, 26);
        this.Button9.TabIndex = 33;
        this.Button9.Text = "...";
        this.Button9.TextAlign = System.Drawing.ContentAlignment.TopCenter;
        this.Button9.UseVisualStyleBackColor = true;
        //
        //TextBox4
        //
        this.TextBox4.Location = new System.Drawing.Point(3, 63);
        this.TextBox4.Name = "TextBox4";
        this.TextBox4.Size = new System.Drawing.Size(308, 20);
        this.TextBox4.TabIndex = 32;
        //
        //TextBox3
        //
        this.TextBox3.Location = new System.Drawing.Point(3, 24);
        this.TextBox3.Name = "TextBox3";
        this.TextBox3.Size = new System.Drawing.Size(309, 20);
        this.TextBox3.TabIndex = 31;
        //
        //Label8
        //
        this.Label8.AutoSize = true;
        this.Label8.Location = new System.Drawing.Point(3, 47);
        this.Label8.Name = "Label8";
        this.Label8.Size = new System.Drawing.Size(215, 13);
        this.Label8.TabIndex = 36;
        this.Label8.Text = "Enter second file path to compare (optional):";
        //
        //Label9
        //
        this.Label9.AutoSize = true;
        this.Label9.Location = new System.Drawing.Point(3, 8);
        this.Label9.Name = "Label9";
        this.Label9.Size = new System.Drawing.Size(139, 13);
        this.Label9.TabIndex = 35;
        this.Label9.Text = "Enter file path to checksum:";
        //
        //TabPage3
        //
        this.TabPage3.BackColor = System.Drawing.SystemColors.Control;
        this.TabPage3.Controls.Add(this.Button3);
        this.TabPage3.Location = new System.Drawing.Point(4, 22);
        this.TabPage3.Name = "TabPage3";
        this.TabPage3.Size = new System.Drawing.Size(351, 223);
        this.TabPage3.TabIndex = 2;
        this.TabPage3.Text = "Options";
        //
        //OK_Button
        //
        this.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None;
        this.OK_Button.Location = new System.Drawing.Point(3, 3);
        this.OK_Button.Name = "OK_Button";
        this.OK_Button.Size = new System.Drawing.Size(67, 23);
        this.OK_Button.TabIndex = 0;
        this.OK_Button.Text = "OK";
        //
        //Cancel_Button
        //
        this.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None;
        this.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel;
        this.Cancel_Button.Location = new System.Drawing.Point(76, 3);
        this.Cancel_Button.Name = "Cancel_Button";
        this.Cancel_Button.Size = new System.Drawing.Size(67, 23);
        this.Cancel_Button.TabIndex = 1;
        this.Cancel_Button.Text = "Cancel";
        //
        //Label4
        //
        this.Label4.Location = new System.Drawing.Point(-15, 116);
        this.Label4.Name = "Label4";
        this.Label4.Size = new System.Drawing.Size(234, 48);
        this.Label4.TabIndex = 39;
        this.Label4.Text = "If \".0\" files are selected, the joined file outcome will be checksummed. This is u" + "seful to check if any data has been lost during splitting.";
        //
        //Label3
        //
        this.Label3.AutoSize = true;
        this.Label3.Location = new System.Drawing.Point(-21, 116);
        this.Label3.Name = "Label3";
        this.Label3.Size = new System.Drawing.Size(0, 13);
        this.Label3.TabIndex = 38;
        //
        //Label5
        //
        this.Label5.AutoSize = true;
        this.Label5.Location = new System.Drawing.Point(-17, 61);
        this.Label5.Name = "Label5";
        this.Label5.Size = new System.Drawing.Size(169, 13);
        this.Label5.TabIndex = 37;
        this.Label5.Text = "Enter second file path to compare:";
        //
        //Label6
        //
        this.Label6.AutoSize = true;
        this.Label6.Location = new System.Drawing.Point(-17, 7);
        this.Label6.Name = "Label6";
        this.Label6.Size = new System.Drawing.Size(139, 13);
        this.Label6.TabIndex = 36;
        this.Label6.Text = "Enter file path to checksum:";
        //
        //Button5
        //
        this.Button5.Location = new System.Drawing.Point(347, 74);
        this.Button5.Name = "Button5";
        this.Button5.Size = new System.Drawing.Size(24, 26);
        this.Button5.TabIndex = 35;
        this.Button5.Text = "...";
        this.Button5.TextAlign = System.Drawing.ContentAlignment.TopCenter;
        this.Button5.UseVisualStyleBackColor = true;
        //
        //Button6
        //
        this.Button6.Location = new System.Drawing.Point(347, 21);
        this.Button6.Name = "Button6";
        this.Button6.Size = new System.Drawing.Size(24, 26);
        this.Button6.TabIndex = 34;
        this.Button6.Text = "...";
        this.Button6.TextAlign = System.Drawing.ContentAlignment.TopCenter;
        this.Button6.UseVisualStyleBackColor = true;
        //
        //TextBox2
        //
        this.TextBox2.Location = new System.Drawing.Point(-14, 77);
        this.TextBox2.Name = "TextBox2";
        this.TextBox2.Size = new System.Drawing.Size(346, 20);
        this.TextBox2.TabIndex = 33;
        //
        //TextBox1
        //
        this.TextBox1.Location = new System.Drawing.Point(-14, 24);
        this.TextBox1.Name = "TextBox1";
        this.TextBox1.Size = new System.Drawing.Size(347, 20);
        this.TextBox1.TabIndex = 32;
        //
        //TableLayoutPanel1
        //
        this.TableLayoutPanel1.Anchor = (System.Windows.Forms.AnchorStyles)(System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right);
        this.TableLayoutPanel1.ColumnCount = 2;
        this.TableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50f));
        this.TableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50f));
        this.TableLayoutPanel1.Controls.Add(this.Button7, 0, 0);
        this.TableLayoutPanel1.Location = new System.Drawing.Point(0, 0);
        this.TableLayoutPanel1.Name = "TableLayoutPanel1";
        this.TableLayoutPanel1.RowCount = 1;
        this.TableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20f));
        this.TableLayoutPanel1.Size = new System.Drawing.Size(200, 100);
        this.TableLayoutPanel1.TabIndex = 0;
        //
        //Button7
        //
        this.Button7.Anchor = System.Windows.Forms.AnchorStyles.None;
        this.Button7.Location = new System.Drawing.Point(16, 38);
        this.Button7.Name = "Button7";
        this.Button7.Size = new System.Drawing.Size(67, 23);
        this.Button7.TabIndex = 0;
        this.Button7.Text = "OK";
        //
        //Button8
        //
        this.Button8.Anchor = System.Windows.Forms.AnchorStyles.None;
        this.Button8.DialogResult = System.Windows.Forms.DialogResult.Cancel;
        this.Button8.Location = new System.Drawing.Point(76, 3);
        this.Button8.Name = "Button8";
        this.Button8.Size = new System.Drawing.Size(67, 23);
        this.Button8.TabIndex = 1;
        this.Button8.Text = "Cancel";
        //
        //Label14
        //
        this.Label14.Location = new System.Drawing.Point(44, 146);
        this.Label14.Name = "Label14";
        this.Label14.Size = new System.Drawing.Size(254, 15);
        this.Label14.TabIndex = 42;
        this.Label14.Text = "Note: Checksumming requires .Net Framework 3.5";
        //
        //Form1
        //
        this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
        this.BackColor = System.Drawing.SystemColors.Control;
        this.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None;
        this.ClientSize = new System.Drawing.Size(359, 249);
        this.Controls.Add(this.TabControl1);
        this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle;
        this.Name = "Form1";
        this.Text = "EZSplit";
        ((System.ComponentModel.ISupportInitialize)(this.TrackBar1)).EndInit();
        this.TabControl1.ResumeLayout(false);
        this.TabPage1.ResumeLayout(false);
        this.TabPage1.PerformLayout();
        this.TabPage2.ResumeLayout(false);
        this.TabPage2.PerformLayout();
        this.TabPage3.ResumeLayout(false);
        this.TableLayoutPanel1.ResumeLayout(false);
        this.ResumeLayout(false);
    }

    /// <summary>
    /// Each control property has the same shape: the getter returns the backing field and the
    /// setter swaps it. InitializeComponent writes "this.Button1 = new Button()", so that
    /// assignment is the moment the Click handler is attached to the Split button.
    /// </summary>
    internal virtual System.Windows.Forms.Button Button1
    {
        [System.Diagnostics.DebuggerNonUserCode()]
        get
        {
            return _Button1;
        }

        // Synchronized makes the setter hold a lock on this form instance while it runs, so two
        // assignments cannot interleave their detach and attach steps.
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
        [System.Diagnostics.DebuggerNonUserCode()]
        set
        {
            // The handler is moved from the old control to the new one, so that replacing the
            // control never leaves a duplicate subscription.
            EventHandler handlerMaster = Button1_Click;
            // On the first assignment the field is still null, so there is nothing to detach and
            // only the subscription below happens.
            if (_Button1 != null)
            {
                _Button1.Click -= handlerMaster;
            }

            _Button1 = value;
            // Assigning null detaches the handler from the old control and leaves no control
            // subscribed.
            if (_Button1 != null)
            {
                _Button1.Click += handlerMaster;
            }
        }
    }
    /// <summary>
    /// Backing field. Code that replaces the control should go through Button1 rather than this
    /// field, so that the handler follows the new control.
    /// </summary>
    private System.Windows.Forms.Button _Button1;

    /// <summary>
    /// Join button. Its setter wires Button2_Click with the same detach-then-attach steps as
    /// Button1.
    /// </summary>
    internal virtual System.Windows.Forms.Button Button2
    {
        [System.Diagnostics.DebuggerNonUserCode()]
        get
        {
            return _Button2;
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
        [System.Diagnostics.DebuggerNonUserCode()]
        set
        {
            EventHandler handlerMaster = Button2_Click;
            if (_Button2 != null)
            {
                _Button2.Click -= handlerMaster;
            }

            _Button2 = value;
            if (_Button2 != null)
            {
                _Button2.Click += handlerMaster;
            }
        }
    }
    private System.Windows.Forms.Button _Button2;

    /// <summary>
    /// Properties for controls with no handler only store the value, though the Synchronized lock
    /// is still taken.
    /// </summary>
    internal virtual System.Windows.Forms.Label Label10
    {
        [System.Diagnostics.DebuggerNonUserCode()]
        get
        {
            return _Label10;
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
        [System.Diagnostics.DebuggerNonUserCode()]
        set
        {
            _Label10 = value;
        }
    }
    private System.Windows.Forms.Label _Label10;

    /// <summary>
    /// Binds TrackBar1_Scroll, which is the only path by which the slider position reaches
    /// bufferlen and Label11. Keyboard steps move the slider by 1000 bytes and page steps by 10000,
    /// as set in InitializeComponent.
    /// </summary>
    internal virtual System.Windows.Forms.TrackBar TrackBar1
    {
        [System.Diagnostics.DebuggerNonUserCode()]
        get
        {
            return _TrackBar1;
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
        [System.Diagnostics.DebuggerNonUserCode()]
        set
        {
            EventHandler handlerMaster = TrackBar1_Scroll;
            if (_TrackBar1 != null)
            {
                _TrackBar1.Scroll -= handlerMaster;
            }

            _TrackBar1 = value;
            if (_TrackBar1 != null)
            {
                _TrackBar1.Scroll += handlerMaster;
            }
        }
    }
    private System.Windows.Forms.TrackBar _TrackBar1;

    internal virtual System.Windows.Forms.Label Label11
    {
        [System.Diagnostics.DebuggerNonUserCode()]
        get
        {
            return _Label11;
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
        [System.Diagnostics.DebuggerNonUserCode()]
        set
        {
            _Label11 = value;
        }
    }
    private System.Windows.Forms.Label _Label11;

    /// <summary>
    /// The "?" label beside the buffer size acts as a help button: its Click opens the explanation
    /// in Label12_Click.
    /// </summary>
    internal virtual System.Windows.Forms.Label Label12
    {
        [System.Diagnostics.DebuggerNonUserCode()]
        get
        {
            return _Label12;
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
        [System.Diagnostics.DebuggerNonUserCode()]
        set
        {
            EventHandler handlerMaster = Label12_Click;
            if (_Label12 != null)
            {
                _Label12.Click -= handlerMaster;
            }

            _Label12 = value;
            if (_Label12 != null)
            {
                _Label12.Click += handlerMaster;
            }
        }
    }
    private System.Windows.Forms.Label _Label12;

    /// <summary>
    /// Binds ComboBox1_TextChanged, so every edit of the part-size box, keystroke by keystroke,
    /// reparses the number into split.
    /// </summary>
    internal virtual System.Windows.Forms.ComboBox ComboBox1
    {
        [System.Diagnostics.DebuggerNonUserCode()]
        get
        {
            return _ComboBox1;
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
        [System.Diagnostics.DebuggerNonUserCode()]
        set
        {
            EventHandler handlerMaster = ComboBox1_TextChanged;
            if (_ComboBox1 != null)
            {
                _ComboBox1.TextChanged -= handlerMaster;
            }

            _ComboBox1 = value;
            if (_ComboBox1 != null)
            {
                _ComboBox1.TextChanged += handlerMaster;
            }
        }
    }
    private System.Windows.Forms.ComboBox _ComboBox1;

    internal virtual System.Windows.Forms.RadioButton RadioButton3
    {
        [System.Diagnostics.DebuggerNonUserCode()]
        get
        {
            return _RadioButton3;
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
        [System.Diagnostics.DebuggerNonUserCode()]
        set
        {
            // All three unit radio buttons share the combo's TextChanged handler so that changing
            // the unit recalculates split. The handler fires for both the unchecked and the
            // checked button.
            EventHandler handlerMaster = ComboBox1_TextChanged;
            if (_RadioButton3 != null)
            {
                _RadioButton3.CheckedChanged -= handlerMaster;
            }

            _RadioButton3 = value;
            if (_RadioButton3 != null)
            {
                _RadioButton3.CheckedChanged += handlerMaster;
            }
        }
    }
    private System.Windows.Forms.RadioButton _RadioButton3;

    /// <summary>
    /// MB unit choice, checked by default in InitializeComponent. It carries the same shared
    /// handler as the combo, so checking or unchecking it recalculates split.
    /// </summary>
    internal virtual System.Windows.Forms.RadioButton RadioButton2
    {
        [System.Diagnostics.DebuggerNonUserCode()]
        get
        {
            return _RadioButton2;
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
        [System.Diagnostics.DebuggerNonUserCode()]
        set
        {
            EventHandler handlerMaster = ComboBox1_TextChanged;
            if (_RadioButton2 != null)
            {
                _RadioButton2.CheckedChanged -= handlerMaster;
            }

            _RadioButton2 = value;
            if (_RadioButton2 != null)
            {
                _RadioButton2.CheckedChanged += handlerMaster;
            }
        }
    }
    private System.Windows.Forms.RadioButton _RadioButton2;

    /// <summary>
    /// KB unit choice. All three unit buttons sit in TabPage1, so checking one unchecks the others,
    /// and at most one branch in ComboBox1_TextChanged assigns split.
    /// </summary>
    internal virtual System.Windows.Forms.RadioButton RadioButton1
    {
        [System.Diagnostics.DebuggerNonUserCode()]
        get
        {
            return _RadioButton1;
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
        [System.Diagnostics.DebuggerNonUserCode()]
        set
        {
            EventHandler handlerMaster = ComboBox1_TextChanged;
            if (_RadioButton1 != null)
            {
                _RadioButton1.CheckedChanged -= handlerMaster;
            }

            _RadioButton1 = value;
            if (_RadioButton1 != null)
            {
                _RadioButton1.CheckedChanged += handlerMaster;
            }
        }
    }
    private System.Windows.Forms.RadioButton _RadioButton1;

    internal virtual System.Windows.Forms.Label Label2
    {
        [System.Diagnostics.DebuggerNonUserCode()]
        get
        {
            return _Label2;
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
        [System.Diagnostics.DebuggerNonUserCode()]
        set
        {
            _Label2 = value;
        }
    }
    private System.Windows.Forms.Label _Label2;

    /// <summary>
    /// Options tab button. Its Click writes the ".0" file association in Button3_Click.
    /// </summary>
    internal virtual System.Windows.Forms.Button Button3
    {
        [System.Diagnostics.DebuggerNonUserCode()]
        get
        {
            return _Button3;
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
        [System.Diagnostics.DebuggerNonUserCode()]
        set
        {
            EventHandler handlerMaster = Button3_Click;
            if (_Button3 != null)
            {
                _Button3.Click -= handlerMaster;
            }

            _Button3 = value;
            if (_Button3 != null)
            {
                _Button3.Click += handlerMaster;
            }
        }
    }
    private System.Windows.Forms.Button _Button3;

    /// <summary>
    /// Checksum button. Its Click starts hasher.exe and the polling timer in Button4_Click.
    /// </summary>
    internal virtual System.Windows.Forms.Button Button4
    {
        [System.Diagnostics.DebuggerNonUserCode()]
        get
        {
            return _Button4;
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
        [System.Diagnostics.DebuggerNonUserCode()]
        set
        {
            EventHandler handlerMaster = Button4_Click;
            if (_Button4 != null)
            {
                _Button4.Click -= handlerMaster;
            }

            _Button4 = value;
            if (_Button4 != null)
            {
                _Button4.Click += handlerMaster;
            }
        }
    }
    private System.Windows.Forms.Button _Button4;

    /// <summary>
    /// Plain container property. TabControl1 holds the Split/Join, Checksum and Options pages and
    /// fills the whole form.
    /// </summary>
    internal virtual System.Windows.Forms.TabControl TabControl1
    {
        [System.Diagnostics.DebuggerNonUserCode()]
        get
        {
            return _TabControl1;
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
        [System.Diagnostics.DebuggerNonUserCode()]
        set
        {
            _TabControl1 = value;
        }
    }
    private System.Windows.Forms.TabControl _TabControl1;

    internal virtual System.Windows.Forms.TabPage TabPage1
    {
        [System.Diagnostics.DebuggerNonUserCode()]
        get
        {
            return _TabPage1;
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
        [System.Diagnostics.DebuggerNonUserCode()]
        set
        {
            _TabPage1 = value;
        }
    }
    private System.Windows.Forms.TabPage _TabPage1;

    internal virtual System.Windows.Forms.TabPage TabPage2
    {
        [System.Diagnostics.DebuggerNonUserCode()]
        get
        {
            return _TabPage2;
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
        [System.Diagnostics.DebuggerNonUserCode()]
        set
        {
            _TabPage2 = value;
        }
    }
    private System.Windows.Forms.TabPage _TabPage2;

    internal virtual System.Windows.Forms.TabPage TabPage3
    {
        [System.Diagnostics.DebuggerNonUserCode()]
        get
        {
            return _TabPage3;
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
        [System.Diagnostics.DebuggerNonUserCode()]
        set
        {
            _TabPage3 = value;
        }
    }
    private System.Windows.Forms.TabPage _TabPage3;

    internal virtual System.Windows.Forms.Button OK_Button
    {
        [System.Diagnostics.DebuggerNonUserCode()]
        get
        {
            return _OK_Button;
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
        [System.Diagnostics.DebuggerNonUserCode()]
        set
        {
            _OK_Button = value;
        }
    }
    private System.Windows.Forms.Button _OK_Button;

    internal virtual System.Windows.Forms.Button Cancel_Button
    {
        [System.Diagnostics.DebuggerNonUserCode()]
        get
        {
            return _Cancel_Button;
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
        [System.Diagnostics.DebuggerNonUserCode()]
        set
        {
            _Cancel_Button = value;
        }
    }
    private System.Windows.Forms.Button _Cancel_Button;

    internal virtual System.Windows.Forms.Label Label4
    {
        [System.Diagnostics.DebuggerNonUserCode()]
        get
        {
            return _Label4;
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
        [System.Diagnostics.DebuggerNonUserCode()]
        set
        {
            _Label4 = value;
        }
    }
    private System.Windows.Forms.Label _Label4;

    internal virtual System.Windows.Forms.Label Label3
    {
        [System.Diagnostics.DebuggerNonUserCode()]
        get
        {
            return _Label3;
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
        [System.Diagnostics.DebuggerNonUserCode()]
        set
        {
            _Label3 = value;
        }
    }
    private System.Windows.Forms.Label _Label3;

    internal virtual System.Windows.Forms.Label Label5
    {
        [System.Diagnostics.DebuggerNonUserCode()]
        get
        {
            return _Label5;
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
        [System.Diagnostics.DebuggerNonUserCode()]
        set
        {
            _Label5 = value;
        }
    }
    private System.Windows.Forms.Label _Label5;

    internal virtual System.Windows.Forms.Label Label6
    {
        [System.Diagnostics.DebuggerNonUserCode()]
        get
        {
            return _Label6;
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
        [System.Diagnostics.DebuggerNonUserCode()]
        set
        {
            _Label6 = value;
        }
    }
    private System.Windows.Forms.Label _Label6;

    internal virtual System.Windows.Forms.Button Button5
    {
        [System.Diagnostics.DebuggerNonUserCode()]
        get
        {
            return _Button5;
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
        [System.Diagnostics.DebuggerNonUserCode()]
        set
        {
            _Button5 = value;
        }
    }
    private System.Windows.Forms.Button _Button5;

    internal virtual System.Windows.Forms.Button Button6
    {
        [System.Diagnostics.DebuggerNonUserCode()]
        get
        {
            return _Button6;
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
        [System.Diagnostics.DebuggerNonUserCode()]
        set
        {
            _Button6 = value;
        }
    }
    private System.Windows.Forms.Button _Button6;

    internal virtual System.Windows.Forms.TextBox TextBox2
    {
        [System.Diagnostics.DebuggerNonUserCode()]
        get
        {
            return _TextBox2;
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
        [System.Diagnostics.DebuggerNonUserCode()]
        set
        {
            _TextBox2 = value;
        }
    }
    private System.Windows.Forms.TextBox _TextBox2;

    internal virtual System.Windows.Forms.TextBox TextBox1
    {
        [System.Diagnostics.DebuggerNonUserCode()]
        get
        {
            return _TextBox1;
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
        [System.Diagnostics.DebuggerNonUserCode()]
        set
        {
            _TextBox1 = value;
        }
    }
    private System.Windows.Forms.TextBox _TextBox1;

    internal virtual System.Windows.Forms.TableLayoutPanel TableLayoutPanel1
    {
        [System.Diagnostics.DebuggerNonUserCode()]
        get
        {
            return _TableLayoutPanel1;
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
        [System.Diagnostics.DebuggerNonUserCode()]
        set
        {
            _TableLayoutPanel1 = value;
        }
    }
    private System.Windows.Forms.TableLayoutPanel _TableLayoutPanel1;

    internal virtual System.Windows.Forms.Button Button7
    {
        [System.Diagnostics.DebuggerNonUserCode()]
        get
        {
            return _Button7;
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
        [System.Diagnostics.DebuggerNonUserCode()]
        set
        {
            _Button7 = value;
        }
    }
    private System.Windows.Forms.Button _Button7;

    internal virtual System.Windows.Forms.Button Button8
    {
        [System.Diagnostics.DebuggerNonUserCode()]
        get
        {
            return _Button8;
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
        [System.Diagnostics.DebuggerNonUserCode()]
        set
        {
            _Button8 = value;
        }
    }
    private System.Windows.Forms.Button _Button8;

    /// <summary>
    /// TextBox6 shows the second result. resultTimer_Tick also reads its text, empty or the
    /// placeholder, to decide whether a comparison is due.
    /// </summary>
    internal virtual System.Windows.Forms.TextBox TextBox6
    {
        [System.Diagnostics.DebuggerNonUserCode()]
        get
        {
            return _TextBox6;
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
        [System.Diagnostics.DebuggerNonUserCode()]
        set
        {
            _TextBox6 = value;
        }
    }
    private System.Windows.Forms.TextBox _TextBox6;

    /// <summary>
    /// TextBox5 shows the first result. While it holds the placeholder text, it tells the tick
    /// handler that the next result from resultFile1 belongs here.
    /// </summary>
    internal virtual System.Windows.Forms.TextBox TextBox5
    {
        [System.Diagnostics.DebuggerNonUserCode()]
        get
        {
            return _TextBox5;
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
        [System.Diagnostics.DebuggerNonUserCode()]
        set
        {
            _TextBox5 = value;
        }
    }
    private System.Windows.Forms.TextBox _TextBox5;

    internal virtual System.Windows.Forms.Label Label7
    {
        [System.Diagnostics.DebuggerNonUserCode()]
        get
        {
            return _Label7;
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
        [System.Diagnostics.DebuggerNonUserCode()]
        set
        {
            _Label7 = value;
        }
    }
    private System.Windows.Forms.Label _Label7;

    internal virtual System.Windows.Forms.Label Label8
    {
        [System.Diagnostics.DebuggerNonUserCode()]
        get
        {
            return _Label8;
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
        [System.Diagnostics.DebuggerNonUserCode()]
        set
        {
            _Label8 = value;
        }
    }
    private System.Windows.Forms.Label _Label8;

    internal virtual System.Windows.Forms.Label Label9
    {
        [System.Diagnostics.DebuggerNonUserCode()]
        get
        {
            return _Label9;
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
        [System.Diagnostics.DebuggerNonUserCode()]
        set
        {
            _Label9 = value;
        }
    }
    private System.Windows.Forms.Label _Label9;

    /// <summary>
    /// Browse button for the optional second path in TextBox4.
    /// </summary>
    internal virtual System.Windows.Forms.Button Button10
    {
        [System.Diagnostics.DebuggerNonUserCode()]
        get
        {
            return _Button10;
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
        [System.Diagnostics.DebuggerNonUserCode()]
        set
        {
            EventHandler handlerMaster = Button10_Click;
            if (_Button10 != null)
            {
                _Button10.Click -= handlerMaster;
            }

            _Button10 = value;
            if (_Button10 != null)
            {
                _Button10.Click += handlerMaster;
            }
        }
    }
    private System.Windows.Forms.Button _Button10;

    /// <summary>
    /// Browse button for the first path in TextBox3.
    /// </summary>
    internal virtual System.Windows.Forms.Button Button9
    {
        [System.Diagnostics.DebuggerNonUserCode()]
        get
        {
            return _Button9;
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
        [System.Diagnostics.DebuggerNonUserCode()]
        set
        {
            EventHandler handlerMaster = Button9_Click;
            if (_Button9 != null)
            {
                _Button9.Click -= handlerMaster;
            }

            _Button9 = value;
            if (_Button9 != null)
            {
                _Button9.Click += handlerMaster;
            }
        }
    }
    private System.Windows.Forms.Button _Button9;

    /// <summary>
    /// TextBox4 holds the optional second path. An empty value means a single checksum with no
    /// comparison.
    /// </summary>
    internal virtual System.Windows.Forms.TextBox TextBox4
    {
        [System.Diagnostics.DebuggerNonUserCode()]
        get
        {
            return _TextBox4;
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
        [System.Diagnostics.DebuggerNonUserCode()]
        set
        {
            _TextBox4 = value;
        }
    }
    private System.Windows.Forms.TextBox _TextBox4;

    /// <summary>
    /// TextBox3 holds the path to checksum. It is passed to hasher.exe as the first argument with
    /// any quote characters removed.
    /// </summary>
    internal virtual System.Windows.Forms.TextBox TextBox3
    {
        [System.Diagnostics.DebuggerNonUserCode()]
        get
        {
            return _TextBox3;
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
        [System.Diagnostics.DebuggerNonUserCode()]
        set
        {
            _TextBox3 = value;
        }
    }
    private System.Windows.Forms.TextBox _TextBox3;

    internal virtual System.Windows.Forms.Label Label1
    {
        [System.Diagnostics.DebuggerNonUserCode()]
        get
        {
            return _Label1;
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
        [System.Diagnostics.DebuggerNonUserCode()]
        set
        {
            _Label1 = value;
        }
    }
    private System.Windows.Forms.Label _Label1;

    /// <summary>
    /// Algorithm choice. The combo keeps its default drop-down style, so typed text is also
    /// accepted and is passed to hasher.exe as it stands, apart from removed quotes.
    /// </summary>
    internal virtual System.Windows.Forms.ComboBox ComboBox2
    {
        [System.Diagnostics.DebuggerNonUserCode()]
        get
        {
            return _ComboBox2;
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
        [System.Diagnostics.DebuggerNonUserCode()]
        set
        {
            _ComboBox2 = value;
        }
    }
    private System.Windows.Forms.ComboBox _ComboBox2;

    internal virtual System.Windows.Forms.Label Label13
    {
        [System.Diagnostics.DebuggerNonUserCode()]
        get
        {
            return _Label13;
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
        [System.Diagnostics.DebuggerNonUserCode()]
        set
        {
            _Label13 = value;
        }
    }
    private System.Windows.Forms.Label _Label13;

    internal virtual System.Windows.Forms.Label Label14
    {
        [System.Diagnostics.DebuggerNonUserCode()]
        get
        {
            return _Label14;
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
        [System.Diagnostics.DebuggerNonUserCode()]
        set
        {
            _Label14 = value;
        }
    }
    private System.Windows.Forms.Label _Label14;

    /// <summary>
    /// Part size in bytes. It is set only by ComboBox1_TextChanged, so it stays 0 until the combo
    /// text or a unit button changes after start-up.
    /// </summary>
    private long split;
    /// <summary>
    /// Buffer length in bytes, sent to both autosplit.exe and autojoin.exe. It changes only through
    /// TrackBar1_Scroll, so it is 10000000 until the slider is moved and then lies within the
    /// slider's range.
    /// </summary>
    private long bufferlen;

    /// <summary>
    /// The dialog property has no handler to move, so its setter only stores the field.
    /// </summary>
    private System.Windows.Forms.OpenFileDialog ofd1
    {
        [System.Diagnostics.DebuggerNonUserCode()]
        get
        {
            return _ofd1;
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
        [System.Diagnostics.DebuggerNonUserCode()]
        set
        {
            _ofd1 = value;
        }
    }
    private System.Windows.Forms.OpenFileDialog _ofd1;

    /// <summary>
    /// Assigning this property moves the Tick subscription to the new timer, in the same pattern
    /// used for the controls.
    /// </summary>
    private System.Windows.Forms.Timer resultTimer
    {
        [System.Diagnostics.DebuggerNonUserCode()]
        get
        {
            return _resultTimer;
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
        [System.Diagnostics.DebuggerNonUserCode()]
        set
        {
            EventHandler handlerMaster = resultTimer_Tick;
            if (_resultTimer != null)
            {
                _resultTimer.Tick -= handlerMaster;
            }

            _resultTimer = value;
            if (_resultTimer != null)
            {
                _resultTimer.Tick += handlerMaster;
            }
        }
    }
    private System.Windows.Forms.Timer _resultTimer;

    /// <summary>
    /// Full path of the file read for the first result, and also for the second when the hasher
    /// reuses that name. It joins the desktop folder and the file name with a forward slash, which
    /// Windows file functions accept.
    /// </summary>
    private string resultFile1;
    /// <summary>
    /// Full path of the file whose contents always go to TextBox6.
    /// </summary>
    private string resultFile2;

    /// <summary>
    /// The split runs in the separate autosplit.exe. The arguments are the quoted file path, the
    /// part size in bytes, the buffer length, and "True". The values are captured at click time.
    /// </summary>
    private void Button1_Click(System.Object sender, System.EventArgs e)
    {

        // Cancelling the dialog launches nothing. No filter is set here, and Button2_Click resets
        // its own filter to empty, so all files are listed.
        if (ofd1.ShowDialog() == System.Windows.Forms.DialogResult.OK)
        {
            // Process.Start returns once the process is launched. The form neither waits for
            // autosplit.exe nor reads its exit code. For example, if split holds 104857600 (100
            // MB) and the slider is untouched, picking data.bin gives the arguments "data.bin"
            // 104857600 10000000 True, with the path in quotes.
            Process.Start(My.MyProject.Application.Info.DirectoryPath + @"\autosplit.exe", "\"" + ofd1.FileName + "\" " + split + " " + bufferlen + " " + "True");
        }
    }

    /// <summary>
    /// The filter is set only for this dialog and cleared afterwards, because the checksum browse
    /// buttons share ofd1 and must show all files.
    /// </summary>
    private void Button2_Click(System.Object sender, System.EventArgs e)
    {

        // Restricting the dialog to "*.0" means only files with that extension are listed for
        // joining.
        ofd1.Filter = "Split files (*.0)|*.0";

        // Cancelling skips the launch but still falls through to the filter reset below.
        if (ofd1.ShowDialog() == System.Windows.Forms.DialogResult.OK)
        {
            // autojoin.exe receives the chosen ".0" part and the current buffer length.
            Process.Start(My.MyProject.Application.Info.DirectoryPath + @"\autojoin.exe", "\"" + ofd1.FileName + "\" " + bufferlen);
        }

        // The reset runs after both OK and Cancel, so the next browse from any other button sees
        // every file.
        ofd1.Filter = "";


    }

    /// <summary>
    /// Keeps the buffer length and its label in step with the slider, from 100000 to 50000000
    /// bytes. Only Scroll is handled, so changing Value in code does not update bufferlen.
    /// </summary>
    private void TrackBar1_Scroll(object sender, EventArgs e)
    {

        // The label shows the raw byte count, such as 10000000 at start, matching the value sent
        // to the helpers.
        Label11.Text = TrackBar1.Value.ToString();

        // TrackBar.Value is an int, and widening it into the long field loses nothing.
        bufferlen = TrackBar1.Value;

    }


    /// <summary>
    /// Opens a plain message box with the help text for the buffer size setting. It changes no
    /// state.
    /// </summary>
    private void Label12_Click(object sender, EventArgs e)
    {
        Interaction.MsgBox("The data buffer size is the amount of data processed at once by the splitter or joiner (default is 10000000 bytes). " + Constants.vbCrLf + "This number is also the minimum part size when splitting." + Constants.vbCrLf + Constants.vbCrLf + "The higher the number, the faster the file will transfer (up to a certain point), but the slower the progress will update.");
    }

    /// <summary>
    /// Recomputes the part size in bytes from the combo text and the chosen unit. This handler is
    /// also attached to the three unit radio buttons, so switching units recalculates split.
    /// </summary>
    private void ComboBox1_TextChanged(object sender, EventArgs e)
    {

        // Empty text leaves split at its previous value (0 until a valid entry is made), with no
        // message.
        if (ComboBox1.Text != "")
        {
            try
            {
                // The three unit checks are independent ifs. If none is checked, split keeps its
                // previous value.
                if (RadioButton1.Checked)
                {
                    // KB uses 1024 bytes. For example, 100 KB gives 102400.
                    split = checked((long)Math.Round(Conversions.ToDouble(ComboBox1.Text) * 1024d));
                }
                if (RadioButton2.Checked)
                {
                    // MB uses 1048576 bytes. For example, the default "100" MB gives 104857600
                    // bytes.
                    split = checked((long)Math.Round(Conversions.ToDouble(ComboBox1.Text) * 1048576d));
                }
                if (RadioButton3.Checked)
                {
                    // GB uses 1073741824 bytes. For example, 2.5 GB gives 2684354560, which needs
                    // the long type.
                    split = checked((long)Math.Round(Conversions.ToDouble(ComboBox1.Text) * 1073741824d));
                }
            }

            catch (Exception)
            {
                // The message box is modal, so it closes before the text is trimmed below. For
                // example, typing 12a fails, trims to 12, and the repeated parse sets split. With
                // 1a2 the trim gives 1a, which fails again and shows a second message before
                // reaching 1. A single bad character trims to empty, which the outer check
                // ignores.
                Interaction.MsgBox("Please enter only numbers.", MsgBoxStyle.OkOnly);
                // Drops the last character, assuming the last keystroke was the bad one. Setting
                // Text raises TextChanged again, so parsing repeats on the shortened text.
                ComboBox1.Text = Strings.Mid(ComboBox1.Text, 1, ComboBox1.Text.Length - 1);
            }

        }
    }

    /// <summary>
    /// Writes under HKEY_CLASSES_ROOT. This requires rights to write there, and a failed write is
    /// not caught here.
    /// </summary>
    private void Button3_Click(System.Object sender, System.EventArgs e)
    {
        // Application.StartupPath is the folder of the running program, and the command written
        // below stores autojoin.exe's full path there. If the program folder moves later, the
        // stored command keeps the old path.
        if (System.IO.File.Exists(Application.StartupPath + @"\autojoin.exe"))
        {

            // Only OK writes anything. Cancel leaves the registry untouched.
            if (Interaction.MsgBox("Are you sure you wish to associate the '.0' file extension with autojoin.exe?", MsgBoxStyle.OkCancel) == MsgBoxResult.Ok)
            {
                // The default value of ".0" names the ProgID "0". The next key gives that ProgID
                // its open command.
                using (Microsoft.Win32.RegistryKey key = My.MyProject.Computer.Registry.ClassesRoot.CreateSubKey(".0"))
                    key.SetValue("", "0", Microsoft.Win32.RegistryValueKind.String);
                // %l is replaced by the shell with the clicked file's long path. That path is
                // passed to autojoin.exe without a buffer length argument.
                using (Microsoft.Win32.RegistryKey key = My.MyProject.Computer.Registry.ClassesRoot.CreateSubKey(@"0\shell\open\command"))
                    key.SetValue("", Application.StartupPath + @"\autojoin.exe ""%l"" ", Microsoft.Win32.RegistryValueKind.String);

                // Shown only after both keys were written without an exception.
                Interaction.MsgBox("You may now double-click any .0 files to automatically join them!");

            }

        }

        else
            Interaction.MsgBox("Error: Autojoin.exe must be in the same directory as FileSplit.exe");
    }

    /// <summary>
    /// Fills the first path box. A cancelled dialog leaves the box as it was.
    /// </summary>
    private void Button9_Click(System.Object sender, System.EventArgs e)
    {
        if (ofd1.ShowDialog() == System.Windows.Forms.DialogResult.OK)
            TextBox3.Text = ofd1.FileName;
    }

    /// <summary>
    /// Fills the second path box, which turns the next checksum run into a comparison.
    /// </summary>
    private void Button10_Click(System.Object sender, System.EventArgs e)
    {
        if (ofd1.ShowDialog() == System.Windows.Forms.DialogResult.OK)
            TextBox4.Text = ofd1.FileName;
    }

    /// <summary>
    /// Only one hasher process is expected at a time, since results come back through fixed file
    /// names on the desktop. Two running at once would mix their outputs.
    /// </summary>
    private void Button4_Click(System.Object sender, System.EventArgs e)
    {
        // GetProcessesByName matches the process name without ".exe", so any running process named
        // hasher counts, not only one started from this form.
        if (Process.GetProcessesByName("hasher").Length != 0)
        {
            if (Interaction.MsgBox("Hasher is already running, terminate process?", MsgBoxStyle.OkCancel) != MsgBoxResult.Ok)
                return;

            // Only the first matching process is killed. If more than one is running, the others
            // keep going.
            Process.GetProcessesByName("hasher")[0].Kill();
        }

        // Both result boxes are reset before launch, so the tick handler starts from a known
        // state.
        TextBox6.Text = "";
        // This placeholder must match, character for character, the literal tested in
        // resultTimer_Tick. Changing it in one place alone would send results to the wrong box.
        TextBox5.Text = "Calculating hash...";
        // TextBox6 gets the placeholder only when a second path was entered. It stays empty
        // otherwise, which is how the tick handler knows not to compare.
        if (TextBox4.Text != "")
            TextBox6.Text = "Calculating hash...";
        // Stale results from an earlier run are removed before the hasher starts, so they cannot be
        // mistaken for the new hashes.
        if (System.IO.File.Exists(resultFile1))
        {
            try
            {
                // FileSystem.Kill from the Visual Basic runtime deletes the file. A failure here
                // is ignored.
                FileSystem.Kill(resultFile1);
            }
            catch (Exception)
            {

            }
        }
        // Same cleanup for the second result file.
        if (System.IO.File.Exists(resultFile2))
        {
            try
            {
                FileSystem.Kill(resultFile2);
            }
            catch (Exception)
            {

            }
        }

        // Quotes are removed from each value so that it cannot break the quoted argument list. The
        // arguments are: the first path, the algorithm name, the second path (may be empty), and a
        // quoted single space as a fourth argument.
        Process.Start(My.MyProject.Application.Info.DirectoryPath + @"\hasher.exe", "\"" + TextBox3.Text.Replace("\"", "") + "\" \"" + ComboBox2.Text.Replace("\"", "") + "\" \"" + TextBox4.Text.Replace("\"", "") + "\" \" \"");

        // 10 ms between ticks. Each tick only checks whether the files exist, except on the ticks
        // that read a result.
        resultTimer.Interval = 10;
        // The timer is a Windows Forms timer, so each tick runs on the UI thread and can update
        // the text boxes directly. Starting a timer that is already running just leaves it
        // enabled.
        resultTimer.Start();
    }

    /// <summary>
    /// Polls every 10 ms for result files written by the separate hasher process. The first file
    /// that appears fills TextBox5 and the second fills TextBox6. Results are told apart only by
    /// whether TextBox5 still shows the placeholder text, so both slots depend on that exact
    /// string.
    /// </summary>
    private void resultTimer_Tick(object sender, EventArgs e)
    {
        // resultFile1 is reused for both results. Each one is read, shown and then deleted, so that
        // a later tick can pick up the next file written under the same name.
        if (System.IO.File.Exists(resultFile1))
        {
            // While TextBox5 still holds the placeholder, this result is the first file's hash.
            // Any later result in resultFile1 goes to TextBox6 and stops the timer.
            if (TextBox5.Text == "Calculating hash...")
                TextBox5.Text = System.IO.File.ReadAllText(resultFile1);
            else
            {
                // This branch is the second result arriving under the resultFile1 name, after
                // TextBox5 already holds the first.
                TextBox6.Text = System.IO.File.ReadAllText(resultFile1);
                // Stopping here ends polling after the second result even if the comparison below
                // never runs. With a single file, the timer keeps running until a second
                // resultFile1 appears.
                resultTimer.Stop();
            }

            // Deletion failures are ignored. A file that cannot be deleted stays and is read again
            // on the next tick.
            try
            {
                // Deleting after reading is what lets the next file written under the same name be
                // seen as a new result.
                FileSystem.Kill(resultFile1);
            }
            catch (Exception)
            {

            }
        }

        // A result in resultFile2 always goes to TextBox6, whatever TextBox5 shows.
        if (System.IO.File.Exists(resultFile2))
        {
            // No stop here. The comparison block below stops the timer once both boxes hold
            // results.
            TextBox6.Text = System.IO.File.ReadAllText(resultFile2);
            try
            {
                FileSystem.Kill(resultFile2);
            }
            catch (Exception)
            {

            }
        }

        // The comparison runs only once both boxes hold a result. TextBox6 being empty means no
        // second file was given, so no comparison is made.
        if (TextBox5.Text != "Calculating hash...")
        {
            // If TextBox6 still shows the placeholder, the second result is pending and the timer
            // keeps polling.
            if (TextBox6.Text != "Calculating hash...")
            {
                // For two files: one tick fills TextBox5 and, with TextBox6 still the placeholder,
                // does nothing more. A later tick fills TextBox6 from either file, and this block
                // then stops the timer and shows one message. If both files exist on the same
                // tick, both boxes fill and the comparison runs at once.
                if (TextBox6.Text != "")
                {
                    // Stopping first means the message box cannot be raised again by further ticks
                    // while it is open.
                    resultTimer.Stop();
                    // This is an ordinal, case-sensitive text comparison of the two result
                    // strings, including any trailing whitespace or newlines in the files.
                    if (TextBox5.Text == TextBox6.Text)
                        Interaction.MsgBox("Files are identical!");
                    else
                    {
                        // Any difference, even in letter case or line endings, leads here.
                        Interaction.MsgBox("Files are not the same.");
                    }

                }
            }
        }
    }
}
}
