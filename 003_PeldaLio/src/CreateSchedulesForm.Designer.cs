namespace PeldaLio
{
    partial class CreateSchedulesForm
    {
        /// <summary>
        /// Required designer variable.
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary>
        /// Clean up any resources being used.
        /// </summary>
        /// <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Windows Form Designer generated code

        /// <summary>
        /// Required method for Designer support - do not modify
        /// the contents of this method with the code editor.
        /// </summary>
        private void InitializeComponent()
        {
            this.label1 = new System.Windows.Forms.Label();
            this.listViewRemoved = new System.Windows.Forms.ListView();
            this.colRemovedScheduleName = ((System.Windows.Forms.ColumnHeader)(new System.Windows.Forms.ColumnHeader()));
            this.btnCancel = new System.Windows.Forms.Button();
            this.label2 = new System.Windows.Forms.Label();
            this.listViewAdded = new System.Windows.Forms.ListView();
            this.colAddedScheduleName = ((System.Windows.Forms.ColumnHeader)(new System.Windows.Forms.ColumnHeader()));
            this.label3 = new System.Windows.Forms.Label();
            this.listViewUnmodified = new System.Windows.Forms.ListView();
            this.colUnmodifiedScheduleName = ((System.Windows.Forms.ColumnHeader)(new System.Windows.Forms.ColumnHeader()));
            this.SuspendLayout();
            // 
            // label1
            // 
            this.label1.AutoSize = true;
            this.label1.Location = new System.Drawing.Point(10, 9);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(101, 13);
            this.label1.TabIndex = 24;
            this.label1.Text = "Schedules removed";
            // 
            // listViewRemoved
            // 
            this.listViewRemoved.Columns.AddRange(new System.Windows.Forms.ColumnHeader[] {
            this.colRemovedScheduleName});
            this.listViewRemoved.FullRowSelect = true;
            this.listViewRemoved.HideSelection = false;
            this.listViewRemoved.Location = new System.Drawing.Point(13, 29);
            this.listViewRemoved.MultiSelect = false;
            this.listViewRemoved.Name = "listViewRemoved";
            this.listViewRemoved.Size = new System.Drawing.Size(806, 170);
            this.listViewRemoved.Sorting = System.Windows.Forms.SortOrder.Ascending;
            this.listViewRemoved.TabIndex = 21;
            this.listViewRemoved.UseCompatibleStateImageBehavior = false;
            this.listViewRemoved.View = System.Windows.Forms.View.Details;
            // 
            // colRemovedScheduleName
            // 
            this.colRemovedScheduleName.Text = "Schedule Name";
            this.colRemovedScheduleName.Width = 800;
            // 
            // btnCancel
            // 
            this.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            this.btnCancel.Location = new System.Drawing.Point(744, 607);
            this.btnCancel.Name = "btnCancel";
            this.btnCancel.Size = new System.Drawing.Size(75, 23);
            this.btnCancel.TabIndex = 20;
            this.btnCancel.Text = "&Close";
            this.btnCancel.UseVisualStyleBackColor = true;
            // 
            // label2
            // 
            this.label2.AutoSize = true;
            this.label2.Location = new System.Drawing.Point(10, 207);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(90, 13);
            this.label2.TabIndex = 26;
            this.label2.Text = "Schedules added";
            // 
            // listViewAdded
            // 
            this.listViewAdded.Columns.AddRange(new System.Windows.Forms.ColumnHeader[] {
            this.colAddedScheduleName});
            this.listViewAdded.FullRowSelect = true;
            this.listViewAdded.HideSelection = false;
            this.listViewAdded.Location = new System.Drawing.Point(13, 227);
            this.listViewAdded.MultiSelect = false;
            this.listViewAdded.Name = "listViewAdded";
            this.listViewAdded.Size = new System.Drawing.Size(806, 170);
            this.listViewAdded.Sorting = System.Windows.Forms.SortOrder.Ascending;
            this.listViewAdded.TabIndex = 25;
            this.listViewAdded.UseCompatibleStateImageBehavior = false;
            this.listViewAdded.View = System.Windows.Forms.View.Details;
            // 
            // colAddedScheduleName
            // 
            this.colAddedScheduleName.Text = "Schedule Name";
            this.colAddedScheduleName.Width = 800;
            // 
            // label3
            // 
            this.label3.AutoSize = true;
            this.label3.Location = new System.Drawing.Point(9, 407);
            this.label3.Name = "label3";
            this.label3.Size = new System.Drawing.Size(111, 13);
            this.label3.TabIndex = 28;
            this.label3.Text = "Schedules unmodified";
            // 
            // listViewUnmodified
            // 
            this.listViewUnmodified.Columns.AddRange(new System.Windows.Forms.ColumnHeader[] {
            this.colUnmodifiedScheduleName});
            this.listViewUnmodified.FullRowSelect = true;
            this.listViewUnmodified.HideSelection = false;
            this.listViewUnmodified.Location = new System.Drawing.Point(12, 427);
            this.listViewUnmodified.MultiSelect = false;
            this.listViewUnmodified.Name = "listViewUnmodified";
            this.listViewUnmodified.Size = new System.Drawing.Size(806, 170);
            this.listViewUnmodified.Sorting = System.Windows.Forms.SortOrder.Ascending;
            this.listViewUnmodified.TabIndex = 27;
            this.listViewUnmodified.UseCompatibleStateImageBehavior = false;
            this.listViewUnmodified.View = System.Windows.Forms.View.Details;
            // 
            // colUnmodifiedScheduleName
            // 
            this.colUnmodifiedScheduleName.Text = "Schedule Name";
            this.colUnmodifiedScheduleName.Width = 800;
            // 
            // CreateSchedulesForm
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(829, 639);
            this.Controls.Add(this.label3);
            this.Controls.Add(this.listViewUnmodified);
            this.Controls.Add(this.label2);
            this.Controls.Add(this.listViewAdded);
            this.Controls.Add(this.label1);
            this.Controls.Add(this.listViewRemoved);
            this.Controls.Add(this.btnCancel);
            this.Name = "CreateSchedulesForm";
            this.Text = "Create Schedules";
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        #endregion

        private System.Windows.Forms.Label label1;
        private System.Windows.Forms.ListView listViewRemoved;
        private System.Windows.Forms.ColumnHeader colRemovedScheduleName;
        private System.Windows.Forms.Button btnCancel;
        private System.Windows.Forms.Label label2;
        private System.Windows.Forms.ListView listViewAdded;
        private System.Windows.Forms.ColumnHeader colAddedScheduleName;
        private System.Windows.Forms.Label label3;
        private System.Windows.Forms.ListView listViewUnmodified;
        private System.Windows.Forms.ColumnHeader colUnmodifiedScheduleName;
    }
}
