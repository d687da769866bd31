/*
 * A single shared registry of open BaseUI windows. It lets callers count or find windows by the
 * full name of their runtime type, and it tells observers when a new window is registered.
 */
using System;
using System.Collections;

namespace OPUS.UI.General
{
	public class OpusWindowManager
	{
		/// <summary>
		/// Static, yet it is created in the private constructor, which Instance runs only once.
		/// </summary>
		private static ArrayList windowCollection;
		// Observers
		private ArrayList observers;

		// Singleton implementation.
		private static OpusWindowManager instance;

		private OpusWindowManager()
		{
			windowCollection = new ArrayList(10);
			observers = new ArrayList();
		}


		/// <summary>
		/// Creates the instance on first call and returns that same object afterwards.
		/// </summary>
		public static OpusWindowManager Instance()
		{
			if (instance == null)
			{
				instance = new OpusWindowManager();
			}

			return instance;
		}

		public void AddObserver(WindowManagerObserver o)
		{
			observers.Add(o);
		}

		public void RemoveObserver(WindowManagerObserver o)
		{
			observers.Remove(o);
		}

		public void RegisterWindow(BaseUI baseUI)
		{
			// Registering a window twice is ignored, so observers hear about each window only
			// once.
			if (windowCollection.Contains(baseUI)== false)
			{
				windowCollection.Add(baseUI);
				NotifyObserversOfWindowAdded(baseUI);
			}
		}

		public void UnregisterWindow(BaseUI baseUI)
		{
			windowCollection.Remove(baseUI);
		}

		public int WindowInstanceOpen(string className)
		{
			IEnumerator enumerator = windowCollection.GetEnumerator();
			int result = 0;

			while(enumerator.MoveNext())
			{
				BaseUI baseUI = (BaseUI) enumerator.Current;
				try
				{
					// GetType().ToString() gives the namespace-qualified type name, so className
					// must include the namespace.
					if (baseUI.GetType().ToString() == className)
					{
						result++;
					}
				}
				catch(ObjectDisposedException)
				{
					UnregisterWindow(baseUI);
				}
			}
			return result;
		}


		/// <summary>
		/// Returns the first registered window whose type name matches, or null if there is none.
		/// </summary>
		public BaseUI GetWindowReference(string className)
		{
			IEnumerator enumerator = windowCollection.GetEnumerator();
			BaseUI result = null;

			while(enumerator.MoveNext())
			{
				result = (BaseUI) enumerator.Current;
				try
				{	
					if (result.GetType().ToString() == className)
					{
						return result;
					}
				}
				catch(ObjectDisposedException)
				{
					UnregisterWindow(result);
				}
			}
			return null;
		}

		private void NotifyObserversOfWindowAdded(BaseUI baseUI)
		{
			IEnumerator enumerator = observers.GetEnumerator();
			while(enumerator.MoveNext())
			{
				((WindowManagerObserver) enumerator.Current).NotifyWindowAdded(this, baseUI);
			}
		}
	}
}
