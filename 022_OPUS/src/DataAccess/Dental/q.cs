// q<T>: the value holder that TandenFacade.CreateStatisticalVisit (TandenFacade.StatisticalVisit.cs) selects the
// visit days into before Distinct(): one value `date`, equal by value (the other copies of that method select an anonymous { date } for the same job).
namespace OPUS.DataAccess.Dental
{
    internal class q<T>
    {
        public T date;

        public q(T date)
        {
            this.date = date;
        }

        public override bool Equals(object obj)
        {
            q<T> other = obj as q<T>;
            return other != null && object.Equals(date, other.date);
        }

        public override int GetHashCode()
        {
            return date == null ? 0 : date.GetHashCode();
        }
    }
}
