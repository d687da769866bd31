namespace AxStatusCtrl
{
    using System;

    /// <summary>
    /// An indexed property of the control (index by tooth), readable and writable through its
    /// default member, so that Visual Basic callers use it as Status1.TnLCaption(i).
    /// </summary>
    public sealed class IndexedProperty<T>
    {
        private readonly Func<short, T> getter;
        private readonly Action<short, T> setter;

        public IndexedProperty(Func<short, T> getter, Action<short, T> setter)
        {
            this.getter = getter;
            this.setter = setter;
        }

        public T this[short index]
        {
            get { return getter(index); }
            set { setter(index, value); }
        }
    }
}
