/*
 * Grid in which Enter moves right like the arrow key and wraps from the last column to the first
 * cell of the next row. Both ProcessDialogKey and ProcessDataGridViewKey send Enter into
 * ProcessRightKey, so the same move happens whichever path the key takes.
 */
using System.Windows.Forms;

namespace FenreRex.controls
{
    class CustomerDataGridView:DataGridView
    {
        protected override bool ProcessDialogKey(Keys keyData)
        {
            Keys key = (keyData & Keys.KeyCode);
            if (key == Keys.Enter)
            {
                return ProcessRightKey(keyData);
            }

            return base.ProcessDialogKey(keyData);
        }

        public new bool ProcessRightKey(Keys keyData)
        {
            Keys key = (keyData & Keys.KeyCode);
            if (key == Keys.Enter && this.CurrentCell != null)
            {
                // With only one row, Enter at the last column returns to that row's first cell.
                if (this.CurrentCell.ColumnIndex == this.ColumnCount - 1 && this.RowCount == 1)
                {
                    this.CurrentCell = this.Rows[this.RowCount - 1].Cells[0];
                    return true;
                }
                else if (this.CurrentCell.ColumnIndex == this.ColumnCount - 1 && this.CurrentCell.RowIndex < this.RowCount - 1)
                {
                    // For example, with 3 columns and the current cell in column 2 of row 1 of 5,
                    // Enter goes to row 2, column 0. On the last row, it falls through to the base
                    // Right-arrow handling.
                    this.CurrentCell = this.Rows[this.CurrentCell.RowIndex + 1].Cells[0];
                    return true;
                }
                else
                    return base.ProcessRightKey(keyData);
            }
            return base.ProcessRightKey(keyData);
        }

        protected override bool ProcessDataGridViewKey(KeyEventArgs e)
        {
            if (e.KeyCode == Keys.Enter)
            {
                return ProcessRightKey(e.KeyData);
            }
            return base.ProcessDataGridViewKey(e);
        }
    }
}
