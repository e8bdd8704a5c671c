/*
 * Shows the msgwaiting form, checks that it is visible, then closes and disposes it.
 */
using gplib;
using Xunit;

public class MsgwaitingTests
{
    [Fact]
    public void The_wait_dialog_opens()
    {
        using (var dialog = new msgwaiting())
        {
            dialog.Show();
            Assert.True(dialog.Visible);
            dialog.Close();
        }
    }
}
