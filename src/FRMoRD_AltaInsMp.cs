/*
 * Holds two of this form's controls, a text box and a menu item, behind properties whose setters
 * move event subscriptions from the old control to the new one. Whatever gets assigned, the form's
 * handlers stay attached only to the current control.
 */
using System;
using System.Diagnostics;
using System.Runtime.CompilerServices;
using System.Windows.Forms;
using System.Data.OleDb;
using System.Management;
using ControlTextBoxString;
using ControlTextBoxStringNup;
using ControlTextBoxDecimal;
using ControlTextBoxEntero;		
using CrystalDecisions.Shared;
using CrystalDecisions.Windows.Forms;
using CrystalDecisions.CrystalReports.Engine;
using dllInstServSierra;
using dllActualizaBDOpe;
using dllActualizaSsKey;
using dllActualizaSsDat;

namespace SelraRix
{
	public partial class FRMoRD_AltaInsMp : System.Windows.Forms.Form
	{
		
    [AccessedThroughProperty("txtCms1")]
    private System.Windows.Forms.TextBox _txtCms1;

    internal virtual System.Windows.Forms.TextBox txtCms1
    {
     [System.Diagnostics.DebuggerStepThrough()]
     get
     {
      return _txtCms1;
     }
     // Synchronized locks on the form instance, so concurrent assignments run one at a time.
     [MethodImpl(MethodImplOptions.Synchronized)]
     [System.Diagnostics.DebuggerStepThrough()]
     set
     {
      // The delegates are created fresh on each call, but removal still works because delegates
      // with the same target and method compare equal.
      EventHandler eventHandler = new EventHandler(this.txtCms1_LostFocus);
      KeyPressEventHandler eventHandler1 = new KeyPressEventHandler(this.txtCms1_KeyPress);
      KeyEventHandler eventHandler2 = new KeyEventHandler(this.txtCms1_KeyDown);
      // Detaching first keeps a replaced control from still calling these handlers, and
      // reassigning the same control from subscribing twice.
      if (this._txtCms1 != null) {
       this._txtCms1.LostFocus -= eventHandler;
       this._txtCms1.KeyPress -= eventHandler1;
       this._txtCms1.KeyDown -= eventHandler2;
      }
      this._txtCms1 = value;
      // Assigning null leaves the field empty with no handlers attached.
      if (this._txtCms1 != null) {
       this._txtCms1.LostFocus += eventHandler;
       this._txtCms1.KeyPress += eventHandler1;
       this._txtCms1.KeyDown += eventHandler2;
      }
     }
    }

    [AccessedThroughProperty("mnuGpoPolCom")]
    private System.Windows.Forms.MenuItem _mnuGpoPolCom;

    internal virtual System.Windows.Forms.MenuItem mnuGpoPolCom
    {
     [System.Diagnostics.DebuggerStepThrough()]
     get
     {
      return _mnuGpoPolCom;
     }
     [MethodImpl(MethodImplOptions.Synchronized)]
     [System.Diagnostics.DebuggerStepThrough()]
     set
     {
      EventHandler eventHandler = new EventHandler(this.mnuGpoPolCom_Click);
      // Same swap pattern, applied to the menu item's Click event.
      if (this._mnuGpoPolCom != null) {
       this._mnuGpoPolCom.Click -= eventHandler;
      }
      this._mnuGpoPolCom = value;
      if (this._mnuGpoPolCom != null) {
       this._mnuGpoPolCom.Click += eventHandler;
      }
     }
    }

	}
}
