/*
 * Compares, equates and hashes objects by keys that caller-supplied delegates extract, using the
 * default comparer and equality comparer of each key type, so one instance can serve both sorting
 * and hashing collections. The second class adds a second key.
 */
using System;
using System.Collections.Generic;

namespace Rallavik.Online.Infrastructure.Utils.Framework;

public class LambdaEqualityComparer<T, TKey> : IComparer<T>, IEqualityComparer<T>
{
    private readonly Func<T, TKey> _keyFunction;

    public LambdaEqualityComparer(Func<T, TKey> keyFunction)
    {
        _keyFunction = keyFunction;
    }

    public int Compare(T obj1, T obj2)
    {
        return Comparer<TKey>.Default.Compare(_keyFunction(obj1), _keyFunction(obj2));
    }

    public bool Equals(T obj1, T obj2)
    {
        return EqualityComparer<TKey>.Default.Equals(_keyFunction(obj1), _keyFunction(obj2));
    }

    public int GetHashCode(T obj)
    {
        return EqualityComparer<TKey>.Default.GetHashCode(_keyFunction(obj));
    }
}

public class LambdaEqualityComparer<T, TKey1, TKey2> : IComparer<T>, IEqualityComparer<T>
{
    private readonly Func<T, TKey1> _keyFunction1;
    private readonly Func<T, TKey2> _keyFunction2;

    public LambdaEqualityComparer(Func<T, TKey1> keyFunction1, Func<T, TKey2> keyFunction2)
    {
        _keyFunction1 = keyFunction1;
        _keyFunction2 = keyFunction2;
    }

    public int Compare(T obj1, T obj2)
    {
        // Orders by the first key and consults the second only on a tie, so (1, "b") sorts before
        // (2, "a").
        var first = Comparer<TKey1>.Default.Compare(_keyFunction1(obj1), _keyFunction1(obj2));
        return first != 0
            ? first
            : Comparer<TKey2>.Default.Compare(_keyFunction2(obj1), _keyFunction2(obj2));
    }

    public bool Equals(T obj1, T obj2)
    {
        return EqualityComparer<TKey1>.Default.Equals(_keyFunction1(obj1), _keyFunction1(obj2)) && EqualityComparer<TKey2>.Default.Equals(_keyFunction2(obj1), _keyFunction2(obj2));
    }

    public int GetHashCode(T obj)
    {
        // Summing the two key hashes keeps objects that Equals matches on the same hash, since
        // both keys must match.
        return EqualityComparer<TKey1>.Default.GetHashCode(_keyFunction1(obj)) + EqualityComparer<TKey2>.Default.GetHashCode(_keyFunction2(obj));
    }
}
