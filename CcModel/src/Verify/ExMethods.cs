/*
 * Removes repeated items from a sequence, keeping the first of each, either by a selected key or
 * by a pairwise test, and returns the survivors in a new list.
 */
using System;
using System.Collections.Generic;
using System.Linq;

namespace CcModel.Verify
{
	static class ExMethods
	{
		public static IEnumerable<Tin> Distinct<Tin,Tout>(
			this IEnumerable<Tin> collection,
			Func<Tin,Tout> selector)
		{
			var result = new List<Tin>();
			// The collection is rescanned once per distinct key, so it must be enumerable more
			// than once; for example, keys 1,2,1 keep the first items with keys 1 and 2.
			foreach (var key in collection.Select(i => selector(i)).Distinct())
				result.Add(collection.First(i => Equals(selector(i), key)));
			return result;
		}

		public static IEnumerable<T> Distinct<T>(
			this IEnumerable<T> collection,
			Func<T, T, bool> comparer)
		{
			var result = new List<T>();
			foreach (var item in collection)
				if (!result.Any(i2 => comparer(item, i2)))
					result.Add(item);
			return result;
		}
	}
}
