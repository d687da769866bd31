namespace Rallavik.Online.OnlineBooking.Model
{
    // ReSharper disable once UnusedTypeParameter
    public interface ICloneable<out T>
    {
        /// <summary>
        /// Covariant: an ICloneable&lt;Derived&gt; can be used as an ICloneable&lt;Base&gt;.
        /// </summary>
        T Clone();
    }
}
