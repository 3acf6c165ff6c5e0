/*
 * Static helpers that read, write and reset common WinForms controls through ConvertUtil,
 * FormatUtil and IDNamePairList. Combo boxes filled by PopulateComboBox are bound to a DataTable
 * with Id as the value column and Name as the display column, which the getters read back.
 * ClearControl walks a control tree depth-first and resets each control by its type through
 * ClearControlEx. MeasureStringWidth gives a text's width in whole pixels for a font.
 */
using System;
using System.Windows.Forms;
using VELVEVO.Common.Utils;
using VELVEVO.Common.Objects;

namespace PELVILIN.Client.WinUI
{
    public static class WinControlUtil
    {
        /// <summary>
        /// The text is trimmed first, then converted by ConvertUtil.ToInt with false as its second
        /// argument.
        /// </summary>
        public static int GetTextBoxTextInt(TextBox box)
        {
            return ConvertUtil.ToInt(GetTextBoxTextString(box), false);
        }

        public static string GetTextBoxTextString(TextBox box, bool trim = true)
        {
            if (trim)
            {
                return box.Text.Trim();
            }
            else
            {
                return box.Text;
            }
        }

        /// <summary>
        /// DateTime values are written as year-month-day through FormatUtil; anything else goes
        /// through ConvertUtil.ToString.
        /// </summary>
        public static void SetTextBoxText(TextBox box, object objValue)
        {
            if (objValue is DateTime)
            {
                DateTime dtValue = (DateTime)objValue;
                box.Text = FormatUtil.FormatDate(dtValue, "{0:yyyy-MM-dd}");
            }
            else
            {
                box.Text = ConvertUtil.ToString(objValue);
            }
        }

        /// <summary>
        /// Does nothing for a null or empty list, so earlier items stay. ValueMember and
        /// DisplayMember are set before DataSource so the binding uses these columns when the table
        /// is attached; addEmptyItem is passed on to ExportToDataTable.
        /// </summary>
        public static void PopulateComboBox(ComboBox box, IDNamePairList list, bool addEmptyItem = false)
        {
            if (list != null && list.Count > 0)
            {
                System.Data.DataTable dt = list.ExportToDataTable(addEmptyItem);
                box.ValueMember = "Id";
                box.DisplayMember = "Name";
                box.DataSource = dt;
            }
        }

        public static int GetComboBoxSelectedIndex(ComboBox box)
        {
            return box.SelectedIndex;
        }

        /// <summary>
        /// For boxes filled by PopulateComboBox, SelectedValue comes from the Id column; with no
        /// selection it is null and the result is whatever ConvertUtil.ToInt gives for null.
        /// </summary>
        public static int GetComboBoxIntValue(ComboBox box)
        {
            return ConvertUtil.ToInt(box.SelectedValue);
        }

        public static string GetComboBoxText(ComboBox box)
        {
            return box.Text;
        }

        public static string GetComboBoxStringValue(ComboBox box)
        {
            return ConvertUtil.ToString(box.SelectedValue);
        }

        /// <summary>
        /// The id comes from SelectedValue while the name comes from the box's Text.
        /// </summary>
        public static IDNamePair GetComboBoxIDNameValue(ComboBox box)
        {
            int id = GetComboBoxIntValue(box);
            string name = GetComboBoxText(box);
            return new IDNamePair(id, name);
        }

        /// <summary>
        /// -1 clears the selection; other values outside the item range make the ComboBox throw.
        /// </summary>
        public static void SetComboBoxSelectedIndex(ComboBox box, int idx)
        {
            box.SelectedIndex = idx;
        }

        public static void SetComboBoxSelectedValue(ComboBox box, object objValue)
        {
            box.SelectedValue = objValue;
        }

        public static void SetComboBoxText(ComboBox box, object objValue)
        {
            box.Text = ConvertUtil.ToString(objValue);
        }

        /// <summary>
        /// Resets ctr and clears its Tag, then does the same for each child when deep is true.
        /// Example: a Panel holding a TextBox and a CheckBox ends with empty text, an unchecked box
        /// and all three Tags null.
        /// </summary>
        public static void ClearControl(Control ctr, bool deep = true)
        {
            if (ctr != null)
            {
                ClearControlEx(ctr);
                ctr.Tag = null;

                if (deep)
                {
                    if (ctr.Controls != null && ctr.Controls.Count > 0)
                    {
                        foreach (Control subCtrl in ctr.Controls)
                        {
                            ClearControl(subCtrl, deep);
                        }                      
                    }
                }
            }
        }

        /// <summary>
        /// The first matching type wins; controls of other types are left as they are, apart from
        /// the Tag that ClearControl clears.
        /// </summary>
        private static void ClearControlEx(Control ctrl)
        {
            if ((ctrl as TextBox) != null)
            {
                ctrl.Text = String.Empty;
            }
            else
            {
                ComboBox combo = ctrl as ComboBox;
                if (combo != null)
                {
                    // Returns to the first item rather than to no selection; an empty combo is
                    // left alone.
                    if (combo.Items.Count > 0)
                    {
                        combo.SelectedIndex = 0;
                    }
                }
                else
                {
                    CheckBox chk = ctrl as CheckBox;
                    if (chk != null)
                    {
                        chk.Checked = false;
                    }
                    else
                    {
                        RadioButton rdb = ctrl as RadioButton;
                        if (rdb != null)
                        {
                            rdb.Checked = false;
                        }
                        else
                        {
                            DataGridView grid = ctrl as DataGridView;
                            if (grid != null)
                            {
                                // A bound grid is unbound instead, because Rows.Clear throws on a
                                // data-bound DataGridView.
                                if (grid.DataSource != null)
                                {
                                    grid.DataSource = null;
                                    grid.Refresh();
                                }
                                else
                                {
                                    grid.Rows.Clear();
                                }
                            }
                            else
                            {
                                // Clear treeview control
                                TreeView tree = ctrl as TreeView;
                                if (tree != null)
                                {
                                    tree.Nodes.Clear();
                                }
                            }
                        }
                    }
                }
            }
        }

        /// <summary>
        /// The 1x1 bitmap exists only to get a Graphics object; the float width is truncated, so
        /// 57.8 becomes 57.
        /// </summary>
        public static int MeasureStringWidth(string text, System.Drawing.Font font)
        {
            System.Drawing.Bitmap bmp = new System.Drawing.Bitmap(1, 1);
            System.Drawing.Graphics graphics = System.Drawing.Graphics.FromImage(bmp);

            return (int) graphics.MeasureString(text, font).Width;
        }
    }
}
