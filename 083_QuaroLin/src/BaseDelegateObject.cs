/*
 * Base for callback wrappers: an altDel fallback, an isNull check and CallDelegate invocation.
 */
namespace QuaroLin
{    
    public abstract class BaseDelegateObject
    {
        internal EventCallbackHandler altDel { get; set; }

        abstract internal bool isNull();

        abstract internal void CallDelegate();
    }
}
