using System;
using System.Collections;

namespace SimpleCollection
{

/// <summary>
/// Node class.  This should be used for managing a node list.
/// </summary>
public class Node
{
	internal Node Succ = null;
	internal Node Pred = null;
	internal object Object = null;

 	public Node()
	{
		Object = null;
	}
	public Node(object o)
	{
		Object = o;
	}

}  // class Node


/// <summary>
/// Enumerator over the nodes of a List.
/// </summary>
public class Enumerator : IEnumerator
{

	private int _position;
	private List _col;
	private Node _currentnode = null;

	public Enumerator(List col)
	{
		_col = col;
		_position = -1;
	}

    public virtual object Current
	{
		// Before the first MoveNext, or after MoveNext returned false, the current node is null
		// and this throws.
		get { return _currentnode.Object; }
	}

	internal Node CurrentNode
	{
		get { return _currentnode; }
	}

	public void Reset()
	{
		_position = -1;
	}

	public bool MoveNext()
	{
		// Position -1 means before the first node; Reset only rewinds it, and the next MoveNext
		// fetches the first node again.
		if (_position == -1)
		{
			_currentnode = _col._firstnode();
			_position = 0;
		}
		else
		{
			_currentnode = _col._nextnode(_currentnode);
			++_position;
		}
		if (_currentnode != null)
			return true;
		return false;
	}
}


/// <summary>
/// List class.  This class basically duplicates the Collection class
/// except that it allows internal access to the node structure.
/// </summary>
public class List : IList
{

	/// <summary>
	/// Both ends are sentinel nodes that hold no item, so every real node always has a non-null
	/// Pred and Succ and insert/remove never special-case the ends.
	/// </summary>
	private Node _head;  // note- all nodes req'd to have a pred and succ
	private Node _tail;  // so the head and tail are dummies

	public List()
	{
		_head = new Node(null);
		_tail = new Node(null);
		_head.Succ = _tail;
		_tail.Pred = _head;
	}

	internal Node _firstnode()
	{
		// Returns null for an empty list instead of the tail sentinel, so callers never see a
		// dummy node.
		if (!Object.ReferenceEquals(_head.Succ,_tail))
			return _head.Succ;
		return null;
	}

	internal Node _nextnode(Node n)
	{
		if (!Object.ReferenceEquals(n.Succ,_tail))
			return n.Succ;
		return null;
	}

    public int AddHead(object o)
	{
		// Add at the beginning of the list
		return _insert(0,o);
	}

	public virtual IEnumerator GetEnumerator()
	{
		return new Enumerator(this);
	}

	protected virtual void OnAdded(int newindex)
	{
		// item added to list; notify caller if desired
		OnCollectionChanged();
	}

	protected virtual void OnRemoved(int oldindex)
	{
		// item removed from list; notify caller if desired
		OnCollectionChanged();
	}

	protected virtual void OnCollectionChanged()
	{
	}

	protected virtual void PreRemove(Object o)
	{
	}

// Here is the default interface implementations necessary to be an IList

	public bool IsSynchronized
	{
		get { return false; }
	}

	public Object SyncRoot
	{
		get { return this; }
	}

	public int Count
	{
		// Count walks the whole list each time, so it is linear in the number of items.
		get
		{
			// compute and return an element count
			Enumerator iter = new Enumerator(this);
			int i = 0;
			while (iter.MoveNext())
				i++;
			return i;
		}
	}

	public void CopyTo(Array array, int index)
	{
		// copy all collection elements into array starting in index position
		foreach (Object o in this)
			array.SetValue(o, index++);
	}

	public bool IsFixedSize
	{
		get { return false; }
	}

	public bool IsReadOnly
	{
		get { return false; }
	}

	public virtual Object this[int index]
	{
		get
		{
			Node n = _node(index);
			if (n != null)
				return n.Object;
			return null;
		}
		set
		{
			Node n = _node(index);
			if (n != null)
				n.Object = value;
		}
	}

	public int Add(object o)
	{
		// Add to the end of the list
		return _insert(-1,o);
	}

	public void Insert(int position, object o)
	{
		_insert(position,o);
	}

	public void Remove(object o)
	{
		// IndexOf of -1 makes _node return null, so removing an item not in the list does nothing.
		Node n = _node(IndexOf(o));
		if (n != null)
			_remove(n);
	}

	public void RemoveAt(int index)
	{
		Node n = _node(index);
		if (n == null)
			throw new ArgumentOutOfRangeException("index");
		_remove(n);
	}

	public virtual int IndexOf(object o)
	{
		Enumerator iter = new Enumerator(this);
		int i = 0;
		for ( ; iter.MoveNext(); i++)
		{
			if (Object.ReferenceEquals(o,iter.CurrentNode.Object))
				return i;
		}
		return -1;  // element not found
	}

	public virtual void Clear()
	{
		// Items are copied first because removing while the foreach enumerator walks this list
		// would unlink the node it is positioned on.
		List removedlist = new List();

		// create a list of the nodes to be removed
		foreach (Object o in this)
		{
			removedlist.Add(o);
		}
		// now remove them
		foreach (Object o in removedlist)
		{
			this.Remove(o);
		}
	}

	public bool Contains(object o)
	{
		int i = this.IndexOf(o);
		if (i >= 0)
			return true;
		return false;
	}

// utilities

    internal Node _node(int index)
	{
		// returns a node based on its ordinal index
		Enumerator iter = new Enumerator(this);
		int i = 0;
		for (; iter.MoveNext(); i++)  // condition is reached when iter.MoveNext() fails
		{
			if (i == index)
				return (iter.CurrentNode);
		}
		return null;  // specified position not found
	}

	internal int _index(Node n)
	{
		// returns the ordinal index of a node
		Enumerator iter = new Enumerator(this);
		int i = 0;
		for (; iter.MoveNext(); i++)
		{
			if (Object.ReferenceEquals(n, iter.CurrentNode))
				return i;
		}
		return -1;
	}

	private int _insert(int position, object o)
	{
		Node n = new Node(o);
		// An index past the end, or -1, finds no node, so the new node goes before the tail
		// sentinel and is appended.
		Node r = this._node(position);
		if (r == null)
			r = this._tail;

		n.Succ = r;
		n.Pred = r.Pred;

		r.Pred.Succ = n;
		r.Pred = n;

		// The returned index is the new node's own position, even when an equal item sits earlier.
		int i = _index(n);
		OnAdded(i);
		return i;
	}

	private void _remove(Node n)
	{
		Object o = n.Object;
		PreRemove(o);
		// The index is the node's own position, taken before unlinking while it is still reachable.
		int i = _index(n);

		n.Pred.Succ = n.Succ;
		n.Succ.Pred = n.Pred;
		OnRemoved(i);
	}


}  // class List


/// <summary>
/// StringCollection class.  All of the actions of a
/// list are the same, however the objects placed into the list are different.
/// All objects do, however, have a label.  This label is used as an identifier
/// into the list.
/// </summary>
public class StringCollection : List
{
    public StringCollection() : base()
    {
    }

    // constructor creates a new collection from a string specification
    // enclosed in double quotes and delimited by commas
    public StringCollection(string s) : base()
    {
        string val;
        int nextcomma = 0;

        do
        {
            // For "a,,b" the start index steps 0, 2, 3; the empty word between the commas is
            // skipped below, as is a trailing comma.
            int comma = s.IndexOf(',', nextcomma);
            if (comma >= nextcomma)
            {
                val = s.Substring(nextcomma, comma - nextcomma);
                nextcomma = comma + 1;  // next "start"
            }
            else
            {
                // this is the last "word"
                val = s.Substring(nextcomma);
                nextcomma = -1;
            }
            if (val.Length > 0) // weed out null words, ie, ",,"
             Add(CreateObject(val));
        } while (nextcomma >= 0);

    }

    public virtual object CreateObject(string label)
    {
        return label;
    }

    // IndexOf override - compare ToString()'s of objects
    public override int IndexOf(Object value)
    {
        int i = 0;
        foreach (Object o in this)
        {
            if (o?.ToString() == value?.ToString()) return i;
            i += 1;
        }
        return -1;  // element not found
    }

    public string Composition(string conj)
    {
        // composes a string from the elements in the list
        // all elements are concatenated together, using the
        // conjunction specified, in their sequential order
        string s = "";
        Enumerator iter = new Enumerator(this);
        int i = 0;
        for ( ; iter.MoveNext(); i++)  // condition is reached when iter.MoveNext() fails
        {
            if (i == 0)
                s += iter.Current.ToString();
            else
                s = s + conj + iter.Current.ToString();
        }
        return s;
    }

    public override string ToString()
    {
        return this.Composition(",");
    }

	/// <summary>
	/// Looks the item up by its text; a label with no match returns null on get and is ignored on
	/// set.
	/// </summary>
	public virtual object this[string label]
	{
		get
		{
			int idx = IndexOf(label);
			if (idx >= 0)
                return this[idx];
			return null;
		}
		set
		{
			int idx = IndexOf(label);
			if (idx >= 0)
				this[idx] = value;
		}
	}

}  // class StringCollection

}
