/*
 * Forwards the control's notifications, received through the implemented __FeedBackInfoControl
 * interface, to the owning AxFeedBackInfoControl by calling its matching Raise method with that
 * parent as sender. Each method first packs its arguments into a new event-arguments object. For
 * ref parameters, the fields are copied back after the Raise call, so a handler's changes reach
 * the caller.
 */
namespace AxFeedBackInfoPS
{
    /// <summary>
    /// ClassInterfaceType.None stops a class interface from being generated, so COM clients see
    /// only the implemented interface.
    /// </summary>
    [System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.None)]
    public class AxFeedBackInfoControlEventMulticaster : FeedBackInfoPS.__FeedBackInfoControl
    {
        /// <summary>
        /// Every forwarded call goes to this object, which is also passed as the sender.
        /// </summary>
        private AxFeedBackInfoControl parent;

        public AxFeedBackInfoControlEventMulticaster(AxFeedBackInfoControl parent)
        {
            this.parent = parent;
        }

        public virtual void Click()
        {
            // Click, DblClick, Change and WasChanged carry no data, so each passes a fresh empty
            // EventArgs.
            System.EventArgs e = new System.EventArgs();
            parent.RaiseOnClickEvent(parent, e);
        }

        public virtual void DblClick()
        {
            System.EventArgs e = new System.EventArgs();
            parent.RaiseOnDblClick(parent, e);
        }

        public virtual void KeyDown(ref short keyCode, ref short shift)
        {
            __FeedBackInfoControl_KeyDownEvent e = new __FeedBackInfoControl_KeyDownEvent(keyCode, shift);
            parent.RaiseOnKeyDownEvent(parent, e);
            // Copying back after the Raise call lets a handler rewrite the key; if a handler sets
            // keyCode to 0, the caller's keyCode becomes 0.
            keyCode = e.keyCode;
            shift = e.shift;
        }

        public virtual void KeyPress(ref short keyAscii)
        {
            __FeedBackInfoControl_KeyPressEvent e = new __FeedBackInfoControl_KeyPressEvent(keyAscii);
            parent.RaiseOnKeyPressEvent(parent, e);
            // A handler that changes keyAscii changes the value returned to the caller.
            keyAscii = e.keyAscii;
        }

        public virtual void KeyUp(ref short keyCode, ref short shift)
        {
            __FeedBackInfoControl_KeyUpEvent e = new __FeedBackInfoControl_KeyUpEvent(keyCode, shift);
            parent.RaiseOnKeyUpEvent(parent, e);
            keyCode = e.keyCode;
            shift = e.shift;
        }

        public virtual void MouseDown(ref short button, ref short shift, ref float x, ref float y)
        {
            __FeedBackInfoControl_MouseDownEvent e = new __FeedBackInfoControl_MouseDownEvent(button, shift, x, y);
            parent.RaiseOnMouseDownEvent(parent, e);
            // All four values are written back, so a handler may alter the reported buttons, shift
            // state or position.
            button = e.button;
            shift = e.shift;
            x = e.x;
            y = e.y;
        }

        public virtual void MouseMove(ref short button, ref short shift, ref float x, ref float y)
        {
            __FeedBackInfoControl_MouseMoveEvent e = new __FeedBackInfoControl_MouseMoveEvent(button, shift, x, y);
            parent.RaiseOnMouseMoveEvent(parent, e);
            button = e.button;
            shift = e.shift;
            x = e.x;
            y = e.y;
        }

        public virtual void MouseUp(ref short button, ref short shift, ref float x, ref float y)
        {
            __FeedBackInfoControl_MouseUpEvent e = new __FeedBackInfoControl_MouseUpEvent(button, shift, x, y);
            parent.RaiseOnMouseUpEvent(parent, e);
            button = e.button;
            shift = e.shift;
            x = e.x;
            y = e.y;
        }

        public virtual void Change()
        {
            System.EventArgs e = new System.EventArgs();
            parent.RaiseOnChange(parent, e);
        }

        public virtual void WasChanged()
        {
            System.EventArgs e = new System.EventArgs();
            parent.RaiseOnWasChanged(parent, e);
        }
    }
}
