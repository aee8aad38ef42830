/*
 * Orders ListView rows: Compare ranks two ListViewItem objects by the text of the current sort
 * column, breaks ties using the other columns from left to right, and negates the result for
 * descending order. SetSortColumn is the only way the column or direction changes between
 * comparisons, so callers set the column there and then sort again.
 */
using System;
using System.Windows.Forms;
using System.Collections; // Use the IComparer interface.

namespace PeldaLio
{
    internal class MyListViewItemComparer : IComparer
    {
        /// <summary>
        /// Column count every compared item must have; Compare reads subitems 0 to m_NumCols - 1
        /// from both items.
        /// </summary>
        private int m_NumCols = 0;
        private int m_SortColumn = 0;
        private SortOrder m_SortOrder = SortOrder.Ascending;

        // Class constructor can be used to pass values to IComparer.
        public MyListViewItemComparer(int numCols, int sortCol)
        {
            m_NumCols = numCols;
            m_SortColumn = sortCol;
            m_SortOrder = SortOrder.Ascending;
        }

        // Test comparison using String.Compare().
        public int Compare(object x, object y)
        {
            int returnVal = 0;
            // An out-of-range sort column is reset to 0, and the reset stays in the field for
            // later calls.
            if (m_SortColumn >= m_NumCols)
            {
                m_SortColumn = 0;
            }
            // Compare the two items.
            returnVal = String.Compare(((ListViewItem)x).SubItems[m_SortColumn].Text,
                                       ((ListViewItem)y).SubItems[m_SortColumn].Text);
            // Tie on the sort column: rows ("B","1") and ("B","2") sorted on column 0 are equal
            // there, so column 1 decides with a negative result and the first row comes first.
            if (returnVal == 0)
            {
                for (int i = 0; i < m_NumCols; i++)
                {
                    if (i != m_SortColumn)
                    {
                        returnVal = String.Compare(((ListViewItem)x).SubItems[i].Text,
                            ((ListViewItem)y).SubItems[i].Text);
                        if (returnVal != 0)
                        {
                            break;
                        }
                    }
                }
            }

            if (m_SortOrder == System.Windows.Forms.SortOrder.Ascending)
            {
                return returnVal;
            }
            else if (m_SortOrder == System.Windows.Forms.SortOrder.Descending)
            {
                return -returnVal;
            }
            return 0;// won't ever get here
        }

        public void SetSortColumn(int sortCol)
        {
            // Choosing the current column again flips the direction, while choosing a different
            // column keeps whatever direction was already in effect.
            if (m_SortColumn == sortCol)
            {
                if (m_SortOrder == System.Windows.Forms.SortOrder.Ascending)
                {
                    m_SortOrder = System.Windows.Forms.SortOrder.Descending;
                }
                else
                {
                    m_SortOrder = System.Windows.Forms.SortOrder.Ascending;
                }
            }
            else
            {
                m_SortColumn = sortCol;
            }
        }
    }
}
