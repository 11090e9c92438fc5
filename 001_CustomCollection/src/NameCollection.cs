using System;
using System.Collections;

// Demonstrate a custom collection
public class NameCollection : IEnumerable
{
	protected string[] m_Names;

	public NameCollection()
	{
		m_Names = new string[] {"Alice", "Bob", "Charlie"};
	}

	public IEnumerator GetEnumerator()
	{
		return new MyEnumerator(this);
	}

	// Could nest or make internal also.
	protected class MyEnumerator : IEnumerator, IDisposable
	{
		protected NameCollection m_Collection;
		protected int m_Current;

		// Can only be created by Collection
		public MyEnumerator(NameCollection collection)
		{
			m_Collection = collection;
			Reset();
		}

		// Iterator methods
		public bool MoveNext()
		{
			// Starting from -1, the first call moves to index 0, so "Alice" comes first.
			m_Current++;
			if (m_Current < m_Collection.m_Names.Length)
				return true;
			else
			{
				// At end of collection.
				m_Current = -1;
				return false;
			}
		}

		public object Current
		{
			get
			{
				if (m_Current == -1)
					throw new InvalidOperationException();

				// Reads the collection's own array, so no copy of the names is kept.
				return m_Collection.m_Names[m_Current];
			}
		}

		public void Reset()
		{
			// -1 means before the first element.
			m_Current = -1;
		}

		// Implementing disposable pattern as well.
		public void Dispose()
		{
			
		}
	}
}
