/*
 * Implements bounded undo and redo for price-list edits. UserActionCollection keeps its two stacks
 * in static fields, so every collection instance shares them and each new instance replaces them.
 * PriceListUserActionCollection listens to PriceListData's PriceListUserAction event and records
 * each raised action; Undo and Redo move one action between the stacks and run it. Actions reach
 * the data through the static PriceListAction.PriceListData, which must be assigned before any
 * action replays, and each replay commits through Save or SaveAndGetNewIDs.
 */
using System;
using System.Collections;
using System.Collections.Generic;

namespace OPUS.UI.Main
{
    #region UserActions

    /// <summary>
    /// Summary description for UserActionCollection.
    /// </summary>
    public abstract class UserActionCollection
    {
        protected static Stack _undoStack;
        protected static Stack _redoStack;
        /// <summary>
        /// Static, and set only by the byte constructor or the property; the parameterless
        /// constructor leaves it at its previous value, which is 0 before any assignment, and with
        /// 0 nothing is ever pushed.
        /// </summary>
        protected static byte _maxNumbersOfUndos;
        protected LastUserAction _lastUserAction;

        #region Constructors

        public UserActionCollection()
        {
            _undoStack = new Stack();
            _redoStack = new Stack();
            _lastUserAction = LastUserAction.Redo;
        }

        public UserActionCollection(byte max)
        {
            _undoStack = new Stack();
            _redoStack = new Stack();
            _maxNumbersOfUndos = max;
            _lastUserAction = LastUserAction.Redo;
        }

        #endregion


        #region Property

        public byte MaxNumbersOfUndos
        {
            get
            {
                return _maxNumbersOfUndos;
            }
            set
            {
                _maxNumbersOfUndos = value;
            }
        }


        public LastUserAction LastAction
        {
            get
            {
                return _lastUserAction;
            }
            set
            {
                _lastUserAction = value;
            }
        }

        /// <summary>
        /// Returns true when the undo stack holds at least one action and false when it holds none;
        /// RedoStackEmpty follows the same rule for the redo stack.
        /// </summary>
        public bool UndoStackEmpty
        {
            get
            {
                if (_undoStack.Count == 0)
                    return false;

                else
                    return true;
            }
        }


        public bool RedoStackEmpty
        {
            get
            {
                if (_redoStack.Count == 0)
                    return false;

                else
                    return true;
            }
        }

        #endregion

        abstract public void Redo();
        abstract public void Undo();

        /// <summary>
        /// Once the stack is full the new action is dropped, not the oldest: with a limit of 3 and
        /// three actions stacked, a fourth is discarded. The redo stack is cleared either way.
        /// </summary>
        public virtual void AddUserAction(UserAction userAction)
        {
            if (_undoStack.Count < _maxNumbersOfUndos)
            {
                _undoStack.Push(userAction);
            }
            _redoStack.Clear();
        }
    }


    /// <summary>
    /// Summary description for PriceListUserActionCollection.
    /// </summary>
    public class PriceListUserActionCollection : UserActionCollection
    {
        protected bool _isUndoRedoing;
        protected PriceListUI _priceListUI;

        #region Constructors

        /// <summary>
        /// PriceListData is assigned before subscribing because the event is reached through that
        /// same static property.
        /// </summary>
        public PriceListUserActionCollection(PriceListData pld, byte max)
            : base(max)
        {

            PriceListAction.PriceListData = pld;
            PriceListAction.PriceListData.PriceListUserAction += new PriceListUserActionsEventHandler(OnPriceListUserAction);
            _isUndoRedoing = false;
        }

        /// <summary>
        /// This form neither sets PriceListData nor subscribes to the event, so actions enter only
        /// through explicit AddUserAction calls.
        /// </summary>
        public PriceListUserActionCollection(byte max)
            : base(max)
        {

        }
        #endregion


        #region Property

        public bool IsUndoRedoing
        {
            get
            {
                return _isUndoRedoing;
            }
            set
            {
                _isUndoRedoing = value;
            }
        }

        #endregion

        public override void Undo()
        {
            if (_undoStack.Count > 0)
            {
                // IsUndoRedoing reads true only while the popped action's Undo runs; afterwards
                // the action goes onto the redo stack unless that stack already holds the limit,
                // in which case it is lost.
                UserAction ua = (UserAction)_undoStack.Pop();
                _lastUserAction = LastUserAction.Undo;
                _isUndoRedoing = true;
                ua.Undo();
                _isUndoRedoing = false;
                if (_redoStack.Count < _maxNumbersOfUndos)
                {
                    _redoStack.Push(ua);
                }
            }
        }

        public override void Redo()
        {
            if (_redoStack.Count > 0)
            {
                UserAction ua = (UserAction)_redoStack.Pop();
                _lastUserAction = LastUserAction.Redo;
                _isUndoRedoing = true;
                ua.Redo();
                _isUndoRedoing = false;
                if (_undoStack.Count < _maxNumbersOfUndos)
                {
                    _undoStack.Push(ua);
                }
            }
        }

        //If Event is PricelistUserActionsEvent then create PricelistUserAction
        private void OnPriceListUserAction(object sender, PriceListAction e)
        {
            AddUserAction(e);
        }

    }

    public abstract class UserAction
    {
        #region Constructors

        public UserAction()
        {

        }
        #endregion


        #region Methods

        abstract public void Redo();       // Abstract method that will be overridden in the derived class
        abstract public void Undo();

        #endregion
    }

    public abstract class PriceListAction : UserAction
    {
        /// <summary>
        /// One instance shared by every price-list action; the latest collection built with a
        /// PriceListData replaces it.
        /// </summary>
        protected static PriceListData _priceListData;
        #region Constructors
        protected PriceListAction()
        {
        }
        #endregion

        #region Properties

        public static PriceListData PriceListData
        {
            get
            {
                return _priceListData;
            }
            set
            {
                _priceListData = value;
            }
        }

        #endregion

        public override void Redo()
        {
        }

        public override void Undo()
        {
        }
    }

    //=============================

    public class PriceListInsertAction : PriceListAction
    {
        protected object[] _newRow;
        #region Constructors

        /// <summary>
        /// The array is kept by reference, so when Redo writes a new ID into element 0 the caller's
        /// array changes too.
        /// </summary>
        public PriceListInsertAction(object[] newRow)
        {
            _newRow = newRow;
        }


        #endregion

        #region Methods

        /// <summary>
        /// Element 0 serves as the primary key to find and mark the row, and Save then commits the
        /// deletion.
        /// </summary>
        public override void Undo()
        {
            // Code to undo a PriceListAction object goes here
            _priceListData.DeleteRows(_newRow[0].ToString());
            _priceListData.Save();
        }

        public override void Redo()
        {
            // Code to redo a PriceListAction object goes here
            _priceListData.InsertItemArray(_newRow);
            // Only a single returned ID is written into element 0, so a later Undo deletes the row
            // just stored; any other count keeps the old key.
            int[] newIDs = _priceListData.SaveAndGetNewIDs();
            if (newIDs != null && newIDs.Length == 1)
            {
                _newRow[0] = newIDs[0];
            }
        }
        #endregion
    }

    public class PriceListDeleteAction : PriceListAction
    {
        protected ArrayList _deleteList;

        public PriceListDeleteAction()
        {
            _deleteList = new ArrayList();
        }

        public PriceListDeleteAction(ArrayList deleteList)
        {
            _deleteList = deleteList;
        }

        public override void Undo()
        {
            // Code to undo a PriceListAction object goes here
            foreach (object[] row in _deleteList)
            {
                _priceListData.InsertItemArray(row);
            }
            int[] newIDs = _priceListData.SaveAndGetNewIDs();
            // IDs are written back by position only when counts match: three rows and three IDs
            // give row i the ID newIDs[i], while two IDs for three rows update none.
            if (newIDs != null && newIDs.Length != 0 && newIDs.Length == _deleteList.Count)
            {
                for (int i = 0; i < newIDs.Length; i++)
                {
                    ((object[])_deleteList[i])[0] = newIDs[i];
                }
            }
        }

        public override void Redo()
        {
            // Code to redo a PriceListAction object goes here
            foreach (object[] row in _deleteList)
            {
                // All rows are marked by their element 0 first, and one Save then sends every
                // deletion.
                _priceListData.DeleteRows(row[0].ToString());
            }
            _priceListData.Save();
        }
    }

    #endregion
}
