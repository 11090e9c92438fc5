/*
 * Checks that NameCollection yields its three names on every foreach, and that its enumerator
 * refuses Current before the first MoveNext and after the last.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using Xunit;

public class NameCollectionTests
{
    [Fact]
    public void TwoLoopsGiveTheThreeNamesEachTime()
    {
        NameCollection names = new NameCollection();
        List<string> seen = new List<string>();
        foreach (string name in names) seen.Add(name);
        // The second loop must begin again at Alice, not stop where the first one ended.
        foreach (string name in names) seen.Add(name);
        Assert.Equal(new[] { "Alice", "Bob", "Charlie", "Alice", "Bob", "Charlie" }, seen);
    }

    [Fact]
    public void CurrentThrowsBeforeTheFirstMoveNextAndAfterTheEnd()
    {
        IEnumerator e = new NameCollection().GetEnumerator();
        Assert.Throws<InvalidOperationException>(() => e.Current);
        while (e.MoveNext()) { }
        Assert.Throws<InvalidOperationException>(() => e.Current);
    }
}
