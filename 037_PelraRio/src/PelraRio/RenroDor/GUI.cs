/*
 * Two modal WinForms dialogs. NewSheetForm collects a sheet's width, height, quantity and an
 * unlimited flag, and the caller reads them through its read-only properties once the dialog
 * returns OK. ProjectSettingsForm edits Settings.Default through data bindings. Spacings are
 * stored in millimetres and shown in UnitsToUse: they are converted on Load and converted back on
 * Apply before being written and saved. In both forms UnitsToUse must be set before the form is
 * shown, because only the Load handlers read it.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Windows.Forms;

namespace PelraRio.RenroDor
{
    public class NewSheetForm : Form
    {
        private IContainer components = null;
        /// <summary>
        /// Cast from the spinner's decimal value with no unit conversion, so the number is in
        /// whatever unit the labels showed.
        /// </summary>
        public double SheetWidth { get { return (double)widthInput.Value; } }
        public double SheetHeight { get { return (double)heightInput.Value; } }
        public bool FreeUse { get { return freeUseChk.Checked; } }
        /// <summary>
        /// Still returns the spinner's value when FreeUse is checked; the caller must check FreeUse
        /// itself.
        /// </summary>
        public int Quantity { get { return (int)quantityInput.Value; } }
        public string UnitsToUse = "mm";
        private NumericUpDown widthInput;
        private Label label1;
        private Label widthUnitLabel;
        private Label heightUnitLabel;
        private Label label3;
        private NumericUpDown heightInput;
        private Button createBtn;
        private CheckBox freeUseChk;
        private NumericUpDown quantityInput;
        private Label label4;

        public NewSheetForm()
        {
            InitializeComponent();
        }

        private void NewSheetForm_Load(object sender, EventArgs e)
        {
            heightUnitLabel.Text = UnitsToUse;
            widthUnitLabel.Text = UnitsToUse;
        }

        private void OnFreeUseToggle(object sender, EventArgs e)
        {
            // Quantity is meaningless when the sheet is unlimited, so the spinner is locked.
            if (((CheckBox)sender).Checked)
                quantityInput.Enabled = false;
            else
                quantityInput.Enabled = true;
        }

        private void createBtn_Click(object sender, EventArgs e)
        {
            // Setting DialogResult on a modal form closes it; closing by the title bar instead
            // yields Cancel.
            DialogResult = DialogResult.OK;
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing && components != null)
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        private void InitializeComponent()
        {
            widthInput = new NumericUpDown();
            label1 = new Label();
            widthUnitLabel = new Label();
            heightUnitLabel = new Label();
            label3 = new Label();
            heightInput = new NumericUpDown();
            createBtn = new Button();
            freeUseChk = new CheckBox();
            quantityInput = new NumericUpDown();
            label4 = new Label();
            ((ISupportInitialize)widthInput).BeginInit();
            ((ISupportInitialize)heightInput).BeginInit();
            ((ISupportInitialize)quantityInput).BeginInit();
            SuspendLayout();
            // 
            // widthInput
            // 
            widthInput.DecimalPlaces = 2;
            widthInput.Location = new Point(13, 35);
            widthInput.Maximum = new decimal(new int[] { 10000000, 0, 0, 0 });
            widthInput.Name = "widthInput";
            widthInput.Size = new Size(120, 20);
            widthInput.TabIndex = 0;
            // 
            // label1
            // 
            label1.AutoSize = true;
            label1.Location = new Point(10, 19);
            label1.Name = "label1";
            label1.Size = new Size(35, 13);
            label1.TabIndex = 1;
            label1.Text = "Width";
            // 
            // widthUnitLabel
            // 
            widthUnitLabel.AutoSize = true;
            widthUnitLabel.Location = new Point(140, 41);
            widthUnitLabel.Name = "widthUnitLabel";
            widthUnitLabel.Size = new Size(23, 13);
            widthUnitLabel.TabIndex = 2;
            widthUnitLabel.Text = "mm";
            // 
            // heightUnitLabel
            // 
            heightUnitLabel.AutoSize = true;
            heightUnitLabel.Location = new Point(140, 83);
            heightUnitLabel.Name = "heightUnitLabel";
            heightUnitLabel.Size = new Size(23, 13);
            heightUnitLabel.TabIndex = 5;
            heightUnitLabel.Text = "mm";
            // 
            // label3
            // 
            label3.AutoSize = true;
            label3.Location = new Point(10, 61);
            label3.Name = "label3";
            label3.Size = new Size(38, 13);
            label3.TabIndex = 4;
            label3.Text = "Height";
            // 
            // heightInput
            // 
            heightInput.DecimalPlaces = 2;
            heightInput.Location = new Point(13, 77);
            heightInput.Maximum = new decimal(new int[] { 10000000, 0, 0, 0 });
            heightInput.Name = "heightInput";
            heightInput.Size = new Size(120, 20);
            heightInput.TabIndex = 3;
            // 
            // createBtn
            // 
            createBtn.Location = new Point(88, 173);
            createBtn.Name = "createBtn";
            createBtn.Size = new Size(75, 23);
            createBtn.TabIndex = 6;
            createBtn.Text = "Create";
            createBtn.UseVisualStyleBackColor = true;
            createBtn.Click += createBtn_Click;
            // 
            // freeUseChk
            // 
            freeUseChk.AutoSize = true;
            freeUseChk.Location = new Point(12, 142);
            freeUseChk.Name = "freeUseChk";
            freeUseChk.Size = new Size(69, 17);
            freeUseChk.TabIndex = 8;
            freeUseChk.Text = "Unlimited";
            freeUseChk.UseVisualStyleBackColor = true;
            freeUseChk.CheckedChanged += OnFreeUseToggle;
            // 
            // quantityInput
            // 
            quantityInput.Location = new Point(12, 116);
            quantityInput.Maximum = new decimal(new int[] { 10000000, 0, 0, 0 });
            quantityInput.Name = "quantityInput";
            quantityInput.Size = new Size(120, 20);
            quantityInput.TabIndex = 9;
            // 
            // label4
            // 
            label4.AutoSize = true;
            label4.Location = new Point(9, 100);
            label4.Name = "label4";
            label4.Size = new Size(46, 13);
            label4.TabIndex = 10;
            label4.Text = "Quantity";
            // 
            // NewSheetForm
            // 
            AutoScaleDimensions = new SizeF(6F, 13F);
            AutoScaleMode = AutoScaleMode.Font;
            ClientSize = new Size(176, 202);
            Controls.Add(label4);
            Controls.Add(quantityInput);
            Controls.Add(freeUseChk);
            Controls.Add(createBtn);
            Controls.Add(heightUnitLabel);
            Controls.Add(label3);
            Controls.Add(heightInput);
            Controls.Add(widthUnitLabel);
            Controls.Add(label1);
            Controls.Add(widthInput);
            MaximizeBox = false;
            MinimizeBox = false;
            Name = "NewSheetForm";
            ShowIcon = false;
            ShowInTaskbar = false;
            StartPosition = FormStartPosition.CenterParent;
            Text = "New Sheet";
            TopMost = true;
            Load += NewSheetForm_Load;
            ((ISupportInitialize)widthInput).EndInit();
            ((ISupportInitialize)heightInput).EndInit();
            ((ISupportInitialize)quantityInput).EndInit();
            ResumeLayout(false);
            PerformLayout();
        }
    }
    public class ProjectSettingsForm : Form
    {
        private IContainer components = null;
        public string UnitsToUse = "mm";
        /// <summary>
        /// Factors to metres; Convert multiplies by the source factor and divides by the target
        /// one. Keys use the default case-sensitive comparer, so "MM" is not found.
        /// </summary>
        private static readonly Dictionary<string, double> ToMeters = new Dictionary<string, double>()
        {
            {  "m", 1 },
            {  "ft", 0.3048 },
            { "yd", 0.9144 },
            { "in", 0.0254 },
            { "cm", 1 / 100.0000 },
            { "mm", 1 / 1000.0000 }
        };
        private CheckBox nestInHolesChk;
        private GroupBox groupBox1;
        private Label sheetSpacingLabel;
        private Label label4;
        private NumericUpDown sheetSpacingInput;
        private Label partSpacingLabel;
        private Label label1;
        private NumericUpDown partSpacingInput;
        private Label label6;
        private Label label5;
        private NumericUpDown nestingAlgorithmInput;
        private Button btnOK;
        private Button cancelBtn;

        public ProjectSettingsForm()
        {
            InitializeComponent();
            // This binding and the algorithm-time one use the default update mode, so edits reach
            // Settings.Default as the control validates, even if Cancel is later pressed; only
            // Save writes them to disk.
            nestInHolesChk.DataBindings.Add("Checked", RenroDor.Properties.Settings.Default, "AllowNestingInHoles");
            // Never keeps Value changes, including the unit conversion done on Load, out of the
            // settings until btnOK_Click writes the millimetre values back.
            partSpacingInput.DataBindings.Add("Value", RenroDor.Properties.Settings.Default, "PartSpacing", true, DataSourceUpdateMode.Never);
            sheetSpacingInput.DataBindings.Add("Value", RenroDor.Properties.Settings.Default, "SheetSpacing", true, DataSourceUpdateMode.Never);
            nestingAlgorithmInput.DataBindings.Add("Value", RenroDor.Properties.Settings.Default, "NestingAlgorithmTime");
        }

        private void ProjectSettingsForm_Load(object sender, EventArgs e)
        {
            partSpacingLabel.Text = UnitsToUse;
            sheetSpacingLabel.Text = UnitsToUse;
            // Stored spacings are in millimetres; this shows them in UnitsToUse. The settings
            // keep the millimetre values until Apply.
            partSpacingInput.Value = (decimal)Convert((double)partSpacingInput.Value, "mm", UnitsToUse);
            sheetSpacingInput.Value = (decimal)Convert((double)sheetSpacingInput.Value, "mm", UnitsToUse);
        }

        private void btnOK_Click(object sender, EventArgs e)
        {
            // The bound values must be millimetres again before WriteValue. For example, with
            // "in", 1 shown becomes 25.4.
            partSpacingInput.Value = (decimal)Convert((double)partSpacingInput.Value, UnitsToUse, "mm");
            sheetSpacingInput.Value = (decimal)Convert((double)sheetSpacingInput.Value, UnitsToUse, "mm");
            // With DataSourceUpdateMode.Never, only these explicit calls push the values into the
            // settings object.
            partSpacingInput.DataBindings["Value"].WriteValue();
            sheetSpacingInput.DataBindings["Value"].WriteValue();
            // Persists every setting, including the checkbox and algorithm time changed through
            // their bindings.
            RenroDor.Properties.Settings.Default.Save();
            DialogResult = DialogResult.OK;
            Close();
        }

        /// <summary>
        /// For example, 12 "in" to "cm" gives 12 * 0.0254 / 0.01 = 30.48. An unrecognised
        /// UnitsToUse makes the settings form's Load throw here.
        /// </summary>
        public static double Convert(double value, string fromUnit, string toUnit)
        {
            if (!ToMeters.ContainsKey(fromUnit) || !ToMeters.ContainsKey(toUnit))
            {
                throw new ArgumentException("Invalid unit provided.");
            }
            return value * ToMeters[fromUnit] / ToMeters[toUnit];
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing && components != null)
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        private void InitializeComponent()
        {
            nestInHolesChk = new CheckBox();
            groupBox1 = new GroupBox();
            label6 = new Label();
            label5 = new Label();
            nestingAlgorithmInput = new NumericUpDown();
            sheetSpacingLabel = new Label();
            label4 = new Label();
            sheetSpacingInput = new NumericUpDown();
            partSpacingLabel = new Label();
            label1 = new Label();
            partSpacingInput = new NumericUpDown();
            btnOK = new Button();
            cancelBtn = new Button();
            groupBox1.SuspendLayout();
            ((ISupportInitialize)nestingAlgorithmInput).BeginInit();
            ((ISupportInitialize)sheetSpacingInput).BeginInit();
            ((ISupportInitialize)partSpacingInput).BeginInit();
            SuspendLayout();
            // 
            // nestInHolesChk
            // 
            nestInHolesChk.AutoSize = true;
            nestInHolesChk.Location = new Point(6, 19);
            nestInHolesChk.Name = "nestInHolesChk";
            nestInHolesChk.Size = new Size(131, 17);
            nestInHolesChk.TabIndex = 0;
            nestInHolesChk.Text = "Allow Nesting in Holes";
            nestInHolesChk.UseVisualStyleBackColor = true;
            // 
            // groupBox1
            // 
            groupBox1.Controls.Add(label6);
            groupBox1.Controls.Add(label5);
            groupBox1.Controls.Add(nestingAlgorithmInput);
            groupBox1.Controls.Add(sheetSpacingLabel);
            groupBox1.Controls.Add(label4);
            groupBox1.Controls.Add(sheetSpacingInput);
            groupBox1.Controls.Add(partSpacingLabel);
            groupBox1.Controls.Add(label1);
            groupBox1.Controls.Add(partSpacingInput);
            groupBox1.Controls.Add(nestInHolesChk);
            groupBox1.Location = new Point(13, 13);
            groupBox1.Name = "groupBox1";
            groupBox1.Size = new Size(174, 203);
            groupBox1.TabIndex = 1;
            groupBox1.TabStop = false;
            groupBox1.Text = "Settings";
            // 
            // label6
            // 
            label6.AutoSize = true;
            label6.Location = new Point(132, 176);
            label6.Name = "label6";
            label6.Size = new Size(24, 13);
            label6.TabIndex = 9;
            label6.Text = "sec";
            // 
            // label5
            // 
            label5.AutoSize = true;
            label5.Location = new Point(7, 153);
            label5.Name = "label5";
            label5.Size = new Size(158, 13);
            label5.TabIndex = 8;
            label5.Text = "Nesting Algorithm Running Time";
            // 
            // nestingAlgorithmInput
            // 
            nestingAlgorithmInput.Location = new Point(6, 169);
            nestingAlgorithmInput.Name = "nestingAlgorithmInput";
            nestingAlgorithmInput.Size = new Size(120, 20);
            nestingAlgorithmInput.TabIndex = 7;
            // 
            // sheetSpacingLabel
            // 
            sheetSpacingLabel.AutoSize = true;
            sheetSpacingLabel.Location = new Point(132, 123);
            sheetSpacingLabel.Name = "sheetSpacingLabel";
            sheetSpacingLabel.Size = new Size(23, 13);
            sheetSpacingLabel.TabIndex = 6;
            sheetSpacingLabel.Text = "mm";
            // 
            // label4
            // 
            label4.AutoSize = true;
            label4.Location = new Point(6, 97);
            label4.Name = "label4";
            label4.Size = new Size(77, 13);
            label4.TabIndex = 5;
            label4.Text = "Sheet Spacing";
            // 
            // sheetSpacingInput
            // 
            sheetSpacingInput.DecimalPlaces = 3;
            sheetSpacingInput.Location = new Point(6, 116);
            sheetSpacingInput.Maximum = new decimal(new int[] { 1000000000, 0, 0, 0 });
            sheetSpacingInput.Name = "sheetSpacingInput";
            sheetSpacingInput.Size = new Size(120, 20);
            sheetSpacingInput.TabIndex = 4;
            // 
            // partSpacingLabel
            // 
            partSpacingLabel.AutoSize = true;
            partSpacingLabel.Location = new Point(132, 73);
            partSpacingLabel.Name = "partSpacingLabel";
            partSpacingLabel.Size = new Size(23, 13);
            partSpacingLabel.TabIndex = 3;
            partSpacingLabel.Text = "mm";
            // 
            // label1
            // 
            label1.AutoSize = true;
            label1.Location = new Point(6, 47);
            label1.Name = "label1";
            label1.Size = new Size(68, 13);
            label1.TabIndex = 2;
            label1.Text = "Part Spacing";
            // 
            // partSpacingInput
            // 
            partSpacingInput.DecimalPlaces = 3;
            partSpacingInput.Location = new Point(6, 66);
            partSpacingInput.Maximum = new decimal(new int[] { 1000000000, 0, 0, 0 });
            partSpacingInput.Name = "partSpacingInput";
            partSpacingInput.Size = new Size(120, 20);
            partSpacingInput.TabIndex = 1;
            // 
            // btnOK
            // 
            btnOK.Location = new Point(112, 222);
            btnOK.Name = "btnOK";
            btnOK.Size = new Size(75, 23);
            btnOK.TabIndex = 2;
            btnOK.Text = "Apply";
            btnOK.UseVisualStyleBackColor = true;
            btnOK.Click += btnOK_Click;
            // 
            // cancelBtn
            // 
            cancelBtn.DialogResult = DialogResult.Cancel;
            cancelBtn.Location = new Point(13, 222);
            cancelBtn.Name = "cancelBtn";
            cancelBtn.Size = new Size(75, 23);
            cancelBtn.TabIndex = 3;
            cancelBtn.Text = "Cancel";
            cancelBtn.UseVisualStyleBackColor = true;
            // 
            // ProjectSettingsForm
            // 
            AcceptButton = btnOK;
            AutoScaleDimensions = new SizeF(6F, 13F);
            AutoScaleMode = AutoScaleMode.Font;
            CancelButton = cancelBtn;
            ClientSize = new Size(202, 254);
            Controls.Add(cancelBtn);
            Controls.Add(btnOK);
            Controls.Add(groupBox1);
            MaximizeBox = false;
            MinimizeBox = false;
            Name = "ProjectSettingsForm";
            ShowIcon = false;
            StartPosition = FormStartPosition.CenterParent;
            Text = "Project Settings";
            TopMost = true;
            Load += ProjectSettingsForm_Load;
            groupBox1.ResumeLayout(false);
            groupBox1.PerformLayout();
            ((ISupportInitialize)nestingAlgorithmInput).EndInit();
            ((ISupportInitialize)sheetSpacingInput).EndInit();
            ((ISupportInitialize)partSpacingInput).EndInit();
            ResumeLayout(false);
        }
    }
}
