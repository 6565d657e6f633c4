/*
 * Tests Registration.Check and RegistrationForm, each with an RPN expression given as ASCII bytes.
 * Check must refuse a wrong key and an empty owner name. It must also refuse any expression that
 * fails while it is evaluated, even when the value it leaves would match the key. The form tests
 * find controls by their text. Submit with a bad key must show the error and keep the form open,
 * and Cancel must close it with DialogResult.Cancel.
 */
using System.Linq;
using System.Text;
using System.Windows.Forms;
using InTheHand.Windows.Forms;
using Xunit;

namespace InTheHand.Tests
{
    public class RegistrationTests : DeviceTest
    {
        static byte[] Expression(string rpn) => Encoding.ASCII.GetBytes(rpn);

        [Fact]
        public void Check_refuses_a_wrong_key()
        {
            Assert.False(Registration.Check(Expression("c i + key +"), "not-a-key"));
        }

        [Fact]
        public void Check_refuses_an_empty_owner_name()
        {
            Owner owner = new Owner();
            owner.Name = "";
            // The empty name is saved, because Check reads the owner from the registry and does
            // not use this instance.
            owner.Save();
            // With no name nothing is evaluated, and the code would be 00000.
            Assert.False(Registration.Check(Expression("c i + key +"), "00000"));
        }

        [Theory]
        [InlineData("c 0 / 7")]   // division by zero
        [InlineData("c 0 % 7")]   // modulo by zero
        [InlineData("+ 7")]       // + with fewer than two operands
        [InlineData("== 7")]      // a comparison popping an empty stack
        public void Check_refuses_an_expression_that_fails_even_when_its_code_matches(string rpn)
        {
            // Each pass ends with 7 on the stack, so only the failure tells the key 00007 apart.
            Assert.False(Registration.Check(Expression(rpn), "00007"));
        }

        /// <summary>
        /// Single throws when no control, or more than one control, has that text, so a changed
        /// caption fails the test.
        /// </summary>
        static T Find<T>(Form form, string text) where T : Control =>
            form.Controls.OfType<T>().Single(c => c.Text == text);

        [Fact]
        public void Submit_with_a_wrong_key_shows_the_error_and_keeps_the_dialog_open()
        {
            using (RegistrationForm form = new RegistrationForm(Expression("c i + key +")))
            {
                // Show is used instead of ShowDialog, which would block the test until the dialog
                // closed.
                form.Show();
                // This expects the form to hold exactly one text box.
                form.Controls.OfType<TextBox>().Single().Text = "12345x";
                Label error = Find<Label>(form, "Entered key is invalid");
                Assert.False(error.Visible);

                // PerformClick raises the same Click handler that a user's click would.
                Find<Button>(form, "Submit").PerformClick();

                Assert.True(error.Visible);
                Assert.True(form.Visible);
                Assert.False(form.IsRegistered);
            }
        }

        [Fact]
        public void Cancel_closes_the_dialog_with_Cancel()
        {
            using (RegistrationForm form = new RegistrationForm(Expression("c i + key +")))
            {
                form.Show();
                Find<Button>(form, "Cancel").PerformClick();

                Assert.Equal(DialogResult.Cancel, form.DialogResult);
                Assert.False(form.Visible);
                Assert.False(form.IsRegistered);
            }
        }
    }
}
