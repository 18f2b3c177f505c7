using System;
using System.Drawing;
using System.Windows.Forms;

namespace ObdeRo.App_Code
{
    /// <summary>
    /// Makes the plain controls of the forms that lay themselves out in code (POMaster,
    /// ReceiveItem, ViewInv, Printer_CashDrawer) and adds each to its form: white text, flat
    /// buttons, white grids.
    /// </summary>
    internal static class FormControls
    {
        public static Label NewLabel(Control parent, string name, string text, int x, int y, int width)
        {
            Label label = new Label();
            label.Name = name;
            label.Text = text;
            label.Font = new Font("Arial", 9.75F);
            label.ForeColor = Color.White;
            label.Location = new Point(x, y);
            label.Size = new Size(width, 20);
            parent.Controls.Add(label);
            return label;
        }

        /// <summary>The form's title at its top left.</summary>
        public static Label NewTitle(Control parent, string text)
        {
            Label title = NewLabel(parent, "LBLFormTitle", text, 12, 9, 300);
            title.Font = new Font("Arial", 12F, FontStyle.Bold);
            return title;
        }

        public static ComboBox NewCombo(Control parent, string name, int x, int y, int width)
        {
            ComboBox combo = new ComboBox();
            combo.Name = name;
            combo.DropDownStyle = ComboBoxStyle.DropDownList;
            combo.Location = new Point(x, y);
            combo.Size = new Size(width, 21);
            parent.Controls.Add(combo);
            return combo;
        }

        public static TextBox NewText(Control parent, string name, int x, int y, int width)
        {
            TextBox text = new TextBox();
            text.Name = name;
            text.Location = new Point(x, y);
            text.Size = new Size(width, 20);
            parent.Controls.Add(text);
            return text;
        }

        public static DateTimePicker NewDate(Control parent, string name, int x, int y, int width)
        {
            DateTimePicker date = new DateTimePicker();
            date.Name = name;
            date.Format = DateTimePickerFormat.Custom;
            date.CustomFormat = "MM/dd/yyyy";
            date.Location = new Point(x, y);
            date.Size = new Size(width, 20);
            parent.Controls.Add(date);
            return date;
        }

        public static Button NewButton(Control parent, string name, string text, int x, int y, int width, EventHandler click)
        {
            Button button = new Button();
            button.Name = name;
            button.Text = text;
            button.FlatStyle = FlatStyle.Flat;
            button.ForeColor = Color.White;
            button.Location = new Point(x, y);
            button.Size = new Size(width, 28);
            button.Click += click;
            parent.Controls.Add(button);
            return button;
        }

        public static DataGridView NewGrid(Control parent, string name, int y, int width, int height)
        {
            DataGridView grid = new DataGridView();
            ((System.ComponentModel.ISupportInitialize)(grid)).BeginInit();
            grid.Name = name;
            grid.AllowUserToAddRows = false;
            grid.AllowUserToDeleteRows = false;
            grid.BackgroundColor = Color.White;
            grid.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill;
            grid.Location = new Point(12, y);
            grid.Size = new Size(width, height);
            ((System.ComponentModel.ISupportInitialize)(grid)).EndInit();
            parent.Controls.Add(grid);
            return grid;
        }
    }
}
