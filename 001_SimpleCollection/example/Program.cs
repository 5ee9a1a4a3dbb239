/*
 * Builds a StringCollection from a comma list with empty entries, then shows counting, composing,
 * lookup by text, inserting, removing by value and by index, and enumeration, printing each
 * result.
 */
using System;
using SimpleCollection;

// A short tour of StringCollection: parse a comma list, look items up by text, edit, enumerate.
class Program
{
    static void Main()
    {
        // The tests expect empty entries to be skipped, so this yields three items.
        StringCollection sc = new StringCollection("red,,green,blue,");
        Console.WriteLine("Count: " + sc.Count);
        Console.WriteLine("Composition: " + sc.Composition(" and "));
        Console.WriteLine("ToString: " + sc);

        Console.WriteLine("sc[\"green\"]: " + sc["green"]);
        Console.WriteLine("IndexOf(\"blue\"): " + sc.IndexOf("blue"));
        Console.WriteLine("Contains(\"black\"): " + sc.Contains("black"));

        // The printed value is the new item's index, 0 for a head insert.
        Console.WriteLine("AddHead(\"white\") returns " + sc.AddHead("white"));
        sc.Insert(2, "yellow");
        Console.WriteLine("after Insert(2, \"yellow\"): " + sc);

        sc.Remove("green");
        Console.WriteLine("after Remove(\"green\"): " + sc);
        sc.RemoveAt(0);
        Console.WriteLine("after RemoveAt(0): " + sc);

        foreach (object o in sc)
            Console.WriteLine("item: " + o);
    }
}
