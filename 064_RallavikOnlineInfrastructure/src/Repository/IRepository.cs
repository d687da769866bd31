using System;
using System.Collections.Generic;

namespace Rallavik.Online.Infrastructure.Repository
{
    /// <summary>
    /// Interface defining all operations necessary for a repository
    /// </summary>
    /// <typeparam name="T"> Type of object to save </typeparam>
    public interface IRepository<T>
    {
        /// <summary>
        /// Add an item to the repository
        /// </summary>
        /// <param name="item"> Item to add </param>
        /// <returns> rows affected by Add operation </returns>
        int Add(T item);

        /// <summary>
        /// Removes an item from the repository
        /// </summary>
        /// <param name="item"> Item to remove </param>
        void Remove(T item);

        /// <summary>
        /// Updates an item in the repository
        /// </summary>
        /// <param name="item"> Item to update </param>
        /// <returns> flag to indicate update success or not </returns>
        bool Update(T item);

        /// <summary>
        /// Returns a single object from an ID
        /// </summary>
        /// <param name="id"> Item id to find </param>
        /// <returns> item that matches the ID </returns>
        T FindByID(Guid id);

        /// <summary>
        /// Returns multiple entries of a particular type
        /// </summary>
        /// <param name="param"> Values of properties are used to find objects that
        /// share similar key value pairs as the anonymous object </param>
        IEnumerable<T> Find(object param);

        /// <summary>
        /// The query text is run with param supplying its parameter values; put values in param
        /// rather than in the query string so they are not spliced into the SQL.
        /// </summary>
        IEnumerable<T> Find(string query, object param);

        /// <summary>
        /// Returns all available objects of the specified type
        /// </summary>
        /// <returns> list of all objects of the type T </returns>
        IEnumerable<T> FindAll();
    }
}
