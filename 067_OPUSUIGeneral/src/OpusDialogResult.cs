/*
 * Pairs a form's DialogResult with the values the form returns. The generic class holds one typed
 * reference value. The non-generic class holds up to ten objects: every shorter constructor
 * forwards to the ten-argument one and fills the unused slots. Values are fixed at construction.
 */
using System.Windows.Forms;

namespace OPUS.UI.General
{
    /// <summary>
    /// OpusDialogResult
    /// <remarks>
    /// This class is used when forms have a return type of DialogResult and a tuple value
    /// </remarks>
    /// </summary>
    public class OpusDialogResult<T> where T: class
    {
        public DialogResult DialogResult { get; set; }
        /// <summary>
        /// The typed value returned with the result. T is limited to reference types, so null is
        /// allowed.
        /// </summary>
        public T GenericReturnType { get; set; }

        public OpusDialogResult(DialogResult dr, T obj)
        {
            DialogResult = dr;
            GenericReturnType = obj;
        }

    }

    /// <summary>
    /// Values are exposed as Result1 to Result10 in the order they were passed. Nothing records how
    /// many were actually supplied.
    /// </summary>
    public class OpusDialogResult
    {
        /// <summary>
        /// The dialog result passed to the constructor. It is only readable through the
        /// dialogResult property, which returns it as object.
        /// </summary>
        private DialogResult _result;

        private object _resultObject1;
        private object _resultObject2;
        private object _resultObject3;
        private object _resultObject4;
        private object _resultObject5;
        private object _resultObject6;
        private object _resultObject7;
        private object _resultObject8;
        private object _resultObject9;
        private object _resultObject10;



        /// <summary>
        /// Unused slots are filled with a boxed int 0, not null. A caller reading Result2 here gets
        /// 0 and cannot tell it apart from a real 0.
        /// </summary>
        public OpusDialogResult(DialogResult dialogResult, object object1)
            : this(dialogResult, object1, 0, 0, 0, 0, 0, 0, 0, 0)
        {

        }

        public OpusDialogResult(DialogResult dialogResult, object o1, object o2)
            : this(dialogResult, o1, o2, 0, 0, 0, 0, 0, 0, 0)
        {

        }

        public OpusDialogResult(DialogResult dialogResult, object o1, object o2, object o3)
            : this(dialogResult, o1, o2, o3, 0, 0, 0, 0, 0, 0)
        {

        }

        /// <summary>
        /// Passes o1 to o4 and six zeros, ten objects in total, like the other shortening
        /// constructors.
        /// </summary>
        public OpusDialogResult(DialogResult dialogResult, object o1, object o2, object o3, object o4)
            : this(dialogResult, o1, o2, o3, o4, 0, 0, 0, 0, 0, 0)
        {

        }

        public OpusDialogResult(DialogResult dialogResult, object o1, object o2, object o3, object o4, object o5)
            : this(dialogResult, o1, o2, o3, o4, o5, 0, 0, 0, 0, 0)
        {
        }
        public OpusDialogResult(DialogResult dialogResult, object o1, object o2, object o3, object o4, object o5, object o6)
            : this(dialogResult, o1, o2, o3, o4, o5, o6, 0, 0, 0, 0)
        {
        }
        public OpusDialogResult(DialogResult dialogResult, object o1, object o2, object o3, object o4, object o5, object o6, object o7)
            : this(dialogResult, o1, o2, o3, o4, o5, o6, o7, 0, 0, 0)
        {
        }
        public OpusDialogResult(DialogResult dialogResult, object o1, object o2, object o3, object o4, object o5, object o6, object o7, object o8)
            : this(dialogResult, o1, o2, o3, o4, o5, o6, o7, o8, 0, 0)
        {
        }
        public OpusDialogResult(DialogResult dialogResult, object o1, object o2, object o3, object o4, object o5, object o6, object o7, object o8, object o9)
            : this(dialogResult, o1, o2, o3, o4, o5, o6, o7, o8, o9, 0)
        {

        }

        /// <summary>
        /// The only constructor that stores anything. Every other constructor ends here after
        /// padding its arguments to ten objects.
        /// </summary>
        public OpusDialogResult(DialogResult dialogResult,
            object object1, object object2, object object3, object object4, object object5,
            object object6, object object7, object object8, object object9, object object10
            )
        {
            this._result = dialogResult;

            this._resultObject1 = object1;
            this._resultObject2 = object2;
            this._resultObject3 = object3;
            this._resultObject4 = object4;
            this._resultObject5 = object5;
            this._resultObject6 = object6;
            this._resultObject7 = object7;
            this._resultObject8 = object8;
            this._resultObject9 = object9;
            this._resultObject10 = object10;

        }

        /// <summary>
        /// Returns the stored DialogResult boxed as object, so callers must cast it back before
        /// comparing it with DialogResult values.
        /// </summary>
        public object dialogResult
        {
            get { return this._result; }
        }

        /// <summary>
        /// Result1 to Result10 read back the objects in constructor order. Slots the caller left
        /// out return 0.
        /// </summary>
        public object Result1
        {
            get { return _resultObject1; }
        }

        public object Result2
        {
            get { return _resultObject2; }
        }

        public object Result3
        {
            get { return _resultObject3; }
        }

        public object Result4
        {
            get { return _resultObject4; }
        }

        public object Result5
        {
            get { return _resultObject5; }
        }

        public object Result6
        {
            get { return _resultObject6; }
        }

        public object Result7
        {
            get
            {
                return this._resultObject7;
            }
        }

        public object Result8
        {
            get
            {
                return this._resultObject8;
            }
        }

        public object Result9
        {
            get
            {
                return this._resultObject9;
            }
        }

        public object Result10
        {
            get
            {
                return this._resultObject10;
            }
        }



    }




}
