/*
 * Checks three generated event providers against a managed connection point control: adding a
 * handler advises a sink, an event raised through the control reaches the handler with its
 * arguments, and removing the handler leaves no sink advised. The KeyDown case also checks that a
 * key code the handler rewrites comes back to the raiser through its by-reference argument.
 */
using NUnit.Framework;

namespace Interop.Tests
{
	/// <summary>
	/// A host joins a control's event through the library's event provider, the control raises it
	/// to the advised sink helper, and the last remove unadvises that sink.
	/// </summary>
	[TestFixture]
	public class EventProviderTests
	{
		[Test]
		public void MotorMouseDownReachesTheHandlerUntilRemoved()
		{
			// The control is built with the event interface type whose provider this test
			// exercises.
			var control = new ConnectionPointControl(typeof(MotorInfo.__Motor));
			var events = new MotorInfo.__Motor_EventProvider(control);
			string seen = null;
			MotorInfo.__Motor_MouseDownEventHandler handler =
				(ref short button, ref short shift, ref float x, ref float y) => seen = $"{button} {shift} {x} {y}";
			events.add_MouseDown(handler);
			short b = 1, s = 2;
			float fx = 30, fy = 40;
			// MouseDown takes all four values by reference, so they are held in locals.
			control.Raise<MotorInfo.__Motor>(sink => sink.MouseDown(ref b, ref s, ref fx, ref fy));
			Assert.AreEqual("1 2 30 40", seen);

			events.remove_MouseDown(handler);
			// A count of zero shows that remove found the sink by delegate equality and unadvised
			// it.
			Assert.AreEqual(0, control.Advised<MotorInfo.__Motor>());
		}

		[Test]
		public void VoltSxStKeyDownReachesTheHandlerAndReturnsItsChange()
		{
			var control = new ConnectionPointControl(typeof(VoltageSixStep.__VoltSxStControl));
			var events = new VoltageSixStep.__VoltSxStControl_EventProvider(control);
			string seen = null;
			VoltageSixStep.__VoltSxStControl_KeyDownEventHandler handler = (ref short keyCode, ref short shift) =>
			{
				seen = $"{keyCode} {shift}";
				keyCode = 0;
			};
			events.add_KeyDown(handler);
			short key = 13, s = 1;
			control.Raise<VoltageSixStep.__VoltSxStControl>(sink => sink.KeyDown(ref key, ref s));
			Assert.AreEqual("13 1", seen);
			// The handler set keyCode to 0, and the sink passes it by reference, so key reads 0
			// after Raise.
			Assert.AreEqual(0, key);

			events.remove_KeyDown(handler);
			Assert.AreEqual(0, control.Advised<VoltageSixStep.__VoltSxStControl>());
		}

		[Test]
		public void PidSucessReachesTheHandlerUntilRemoved()
		{
			var control = new ConnectionPointControl(typeof(PID.__PIDControl));
			var events = new PID.__PIDControl_EventProvider(control);
			string seen = null;
			PID.__PIDControl_PIDSucessEventHandler handler = (x, iChanel) => seen = $"{x} {iChanel}";
			events.add_PIDSucess(handler);
			// PIDSucess passes both ints by value, and 250 and 3 reach the handler unchanged.
			control.Raise<PID.__PIDControl>(sink => sink.PIDSucess(250, 3));
			Assert.AreEqual("250 3", seen);

			events.remove_PIDSucess(handler);
			Assert.AreEqual(0, control.Advised<PID.__PIDControl>());
		}
	}
}
