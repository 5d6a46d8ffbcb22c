namespace 슥
{
    /// <summary>A key with the items grouped under it (the order entry's grouping selector builds it).</summary>
    internal sealed class Group<TKey, TItems>
    {
        public TKey Key { get; }
        public TItems Items { get; }

        public Group(TKey key, TItems items)
        {
            Key = key;
            Items = items;
        }
    }
}
