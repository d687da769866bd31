/*
 * Keeps the four tab pages captured at construction, so pages can be removed and later reinserted,
 * and turns tab selection changes into grid adjustments on GridHandler. The constructor needs the
 * control to hold at least four pages at that point. Removing a page shifts the indices of the
 * pages after it, so the selection handler decides which page is shown from the current page
 * count. After each adjustment the grid's resize handler runs, and any exception is shown to the
 * user instead of being thrown.
 */
#region

using System;
using System.Collections.Generic;
using System.Windows.Forms;
using OPUS.UI.General;

#endregion

namespace OPUS.UI.Main
{
    public class TabControlHandler
    {
        private OpusTabControl _myTabControl;
        private GridHandler _myGridHandler;

        /// <summary>
        /// These hold the pages by their original position, so a page that was removed from the
        /// control can still be inserted again.
        /// </summary>
        private TabPage tab1;
        private TabPage tab2;
        private TabPage tab3;
        private TabPage tab4;

        public TabControlHandler(GridHandler handler, OpusTabControl control)
        {
            _myTabControl = control;
            _myGridHandler = handler;
            tab1 = _myTabControl.TabPages[0];
            tab2 = _myTabControl.TabPages[1];
            tab3 = _myTabControl.TabPages[2];
            tab4 = _myTabControl.TabPages[3];
        }

        public OpusTabControl TabControl
        {
            get { return _myTabControl; }
        }

        /// <summary>
        /// tabIndex names a page's original position, not its current index. Values outside 0 to 3
        /// do nothing.
        /// </summary>
        public void RemoveTab(int tabIndex)
        {
            switch (tabIndex)
            {
                case 0:
                    _myTabControl.TabPages.Remove(tab1);
                    break;
                case 1:
                    _myTabControl.TabPages.Remove(tab2);
                    break;
                case 2:
                    _myTabControl.TabPages.Remove(tab3);
                    break;
                case 3:
                    _myTabControl.TabPages.Remove(tab4);
                    break;
                default:
                    return;
            }
        }

        /// <summary>
        /// The page is inserted at tabIndex in the current collection, so it lands in its original
        /// place only if the pages before it are present. For example, with pages one, three and
        /// four shown, AddTab(1) puts page two back at index 1.
        /// </summary>
        public void AddTab(int tabIndex)
        {
            switch (tabIndex)
            {
                case 0:
                    _myTabControl.TabPages.Insert(tabIndex, tab1);
                    break;
                case 1:
                    _myTabControl.TabPages.Insert(tabIndex, tab2);
                    break;
                case 2:
                    _myTabControl.TabPages.Insert(tabIndex, tab3);
                    break;
                case 3:
                    _myTabControl.TabPages.Insert(tabIndex, tab4);
                    break;
                default:
                    return;
            }
        }

        /// <summary>
        /// With four pages, index i maps to page i+1. With three pages the second page is taken to
        /// be the missing one, so indices 0, 1 and 2 go to the first, third and fourth pages; for
        /// example, selected index 1 runs InsertThirdPage(category). With any other count, 0 maps
        /// to the first page and 1 to the fourth. category is used only for the third page.
        /// </summary>
        public void HandleTabPageSelectedIndexChanged(OPUS.Main.eTreatmentCodeType category)
        {
            try
            {
                if (_myTabControl.TabPages.Count == 4)
                {
                    switch (_myTabControl.SelectedIndex)
                    {
                        case 0:
                            InsertFirstPage();
                            break;
                        case 1:
                            InsertSecondPage();
                            break;
                        case 2:
                            InsertThirdPage(category);
                            break;
                        case 3:
                            InsertFourthPage();
                            break;
                    }
                }
                else
                {
                    if (_myTabControl.TabPages.Count == 3)
                    {
                        switch (_myTabControl.SelectedIndex)
                        {
                            case 0:
                                InsertFirstPage();
                                break;
                            case 1:
                                InsertThirdPage(category);
                                break;
                            case 2:
                                InsertFourthPage();
                                break;
                        }
                    }
                    else
                    {
                        switch (_myTabControl.SelectedIndex)
                        {
                            case 0:
                                InsertFirstPage();
                                break;
                            case 1:
                                InsertFourthPage();
                                break;
                        }
                    }
                }

                // The resize handler is called with this handler as sender and null event args
                // once the page adjustment is done.
                _myGridHandler.RecordTextGrid_Resize(this, null);
            }
            catch (Exception exp)
            {
                UserMessage.ShowError(exp.Message);
            }
        }

        /// <summary>
        /// Each Insert method forwards to the matching GridHandler adjustment.
        /// </summary>
        public void InsertFirstPage()
        {
            _myGridHandler.AdjustGridForFirstPage();
        }

        public void InsertSecondPage()
        {
            _myGridHandler.AdjustGridForSecondPage();
        }

        public void InsertThirdPage(OPUS.Main.eTreatmentCodeType category)
        {
            _myGridHandler.AdjustGridForThirdPage(category);
        }

        public void InsertFourthPage()
        {
            _myGridHandler.AdjustGridForFourthPage();
        }
    }
}
