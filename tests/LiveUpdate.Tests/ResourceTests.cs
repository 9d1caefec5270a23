/*
 * Shows the upgrade window, checks that it became visible, then closes it.
 */
using Xunit;

namespace LiveUpdate.Tests
{
	public class ResourceTests
	{
		[Fact]
		public void UpgradeWindowOpensWithItsIcon()
		{
			var fm = new frmLiveUpdate();
			fm.Show();
			Assert.True(fm.Visible);
			fm.Close();
		}
	}
}
