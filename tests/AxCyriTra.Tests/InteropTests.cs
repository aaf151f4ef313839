/*
 * Uses reflection to check that each of the 39 properties declared on AxRenlaLia has an IWiz
 * property with the same DispId and the same writability.
 */
using System.Linq;
using System.Reflection;
using System.Runtime.InteropServices;
using AxCyriTra;
using CyriTra;
using Xunit;

// Windows Forms on Mono takes one UI thread at a time.
[assembly: CollectionBehavior(DisableTestParallelization = true)]

public class InteropTests
{
	[Fact]
	public void EveryAxRenlaLiaPropertyForwardsToTheIWizPropertyOfItsDispId()
	{
		var forwarded = typeof(AxRenlaLia).GetProperties(BindingFlags.Public | BindingFlags.Instance | BindingFlags.DeclaredOnly);
		Assert.Equal(39, forwarded.Length);
		foreach (var p in forwarded)
		{
			// CtlAutoSize is the only name that differs, and it maps to IWiz.AutoSize.
			var target = typeof(IWiz).GetProperty(p.Name == "CtlAutoSize" ? "AutoSize" : p.Name);
			Assert.True(target != null, p.Name);
			Assert.Equal(p.GetCustomAttribute<DispIdAttribute>().Value, target.GetCustomAttribute<DispIdAttribute>().Value);
			Assert.Equal(p.CanWrite, target.CanWrite);
		}
	}
}
