/*
 * xUnit tests for the collection types: edit order and returned indices, lookup by index and
 * reference on List, removal, enumeration with Reset, the order of change hooks, and label parsing
 * in StringCollection. Two subclasses observe behaviour: one logs each hook call, one changes how
 * labels become items.
 */
using System.Collections.Generic;
using SimpleCollection;
using Xunit;

public class CollectionTests
{
    // Records what the change hooks are told.
    class Watched : StringCollection
    {
        public List<string> Log = new List<string>();
        /// <summary>
        /// Clearing after the base constructor discards any hook calls made while the initial
        /// string is parsed.
        /// </summary>
        public Watched(string s) : base(s) { Log.Clear(); }
        protected override void OnAdded(int newindex) { Log.Add("added " + newindex); base.OnAdded(newindex); }
        protected override void OnRemoved(int oldindex) { Log.Add("removed " + oldindex); base.OnRemoved(oldindex); }
        protected override void PreRemove(object o) { Log.Add("pre " + o); }
        protected override void OnCollectionChanged() { Log.Add("changed"); }
    }

    class Upper : StringCollection
    {
        public Upper(string s) : base(s) { }
        /// <summary>
        /// Parsed labels pass through here, which is why the test below sees X and Y.
        /// </summary>
        public override object CreateObject(string label) { return label.ToUpper(); }
    }

    [Fact]
    public void Editing_KeepsOrderAndReturnsTheNewItemsIndex()
    {
        StringCollection sc = new StringCollection("a,,b,");
        Assert.Equal(2, sc.Add("a"));
        Assert.Equal(0, sc.AddHead("c"));
        sc.Insert(1, "d");
        // An index past the end appends: c,d,a,b,a becomes c,d,a,b,a,e.
        sc.Insert(99, "e");
        Assert.Equal("c,d,a,b,a,e", sc.ToString());
    }

    [Fact]
    public void Lookup_ByIndexAndByReference()
    {
        List list = new List();
        object a = new object(), b = new object();
        list.Add(a);
        list.Add(b);
        Assert.Same(b, list[1]);
        // Reading past the end gives null. Writing index 5 adds nothing, so Count stays 2.
        Assert.Null(list[2]);
        list[1] = "x";
        list[5] = "y";
        Assert.Equal("x", list[1]);
        Assert.Equal(2, list.Count);
        Assert.Equal(0, list.IndexOf(a));
        Assert.False(list.Contains(new object()));
        object[] copy = new object[3];
        // Copying starts at slot 1, so slot 0 keeps its null.
        list.CopyTo(copy, 1);
        Assert.Equal(new object[] { null, a, "x" }, copy);
    }

    [Fact]
    public void Removal_RemoveRemoveAtAndClear()
    {
        StringCollection sc = new StringCollection("a,b,c,d");
        sc.Remove("zz");
        sc.Remove("b");
        // After b is gone, index 2 holds d, leaving a,c.
        sc.RemoveAt(2);
        Assert.Equal("a,c", sc.ToString());
        sc.Clear();
        Assert.Equal(0, sc.Count);
    }

    [Fact]
    public void Enumeration_InOrderAndResetStartsOver()
    {
        StringCollection sc = new StringCollection("a,b");
        Enumerator e = (Enumerator)sc.GetEnumerator();
        Assert.True(e.MoveNext());
        Assert.True(e.MoveNext());
        Assert.Equal("b", e.Current);
        Assert.False(e.MoveNext());
        // Reset starts the walk over, so the next MoveNext gives a again.
        e.Reset();
        Assert.True(e.MoveNext());
        Assert.Equal("a", e.Current);
        List<object> seen = new List<object>();
        foreach (object o in sc) seen.Add(o);
        Assert.Equal(new object[] { "a", "b" }, seen);
    }

    [Fact]
    public void Hooks_SeeTheItemsOwnIndexEvenForDuplicates()
    {
        Watched w = new Watched("a,b");
        w.Add("a");
        w.RemoveAt(2);
        // RemoveAt(2) must report index 2 even though an equal a sits at 0. PreRemove comes before
        // OnRemoved, and changed follows each edit.
        Assert.Equal(new[] { "added 2", "changed", "pre a", "removed 2", "changed" }, w.Log);
    }

    [Fact]
    public void StringCollection_ParsesComposesAndFindsByLabel()
    {
        Upper u = new Upper(",x,,y,");
        Assert.Equal(2, u.Count);
        Assert.Equal("X or Y", u.Composition(" or "));
        Assert.Equal("", new StringCollection("").ToString());
        Assert.Equal("Y", u["Y"]);
        Assert.Null(u["z"]);
        // Lookup matches the stored text Y. The new value w is stored unchanged, and the unknown
        // label z adds nothing.
        u["Y"] = "w";
        u["z"] = "v";
        Assert.Equal("X,w", u.ToString());
    }
}
