/*
 * Holds a set of static object references for CodeAlg, each kept in a private field and exposed
 * through a public property whose setter runs under a lock on the type. For the button, media and
 * form references, the setter detaches this class's handlers from the object it currently holds
 * before replacing it, then attaches them to the new one, so event wiring always follows the
 * assigned object. The remaining references are plain stores with no event wiring. Assigning null
 * clears a reference, and where handlers exist the old object is left unsubscribed and nothing new
 * is subscribed.
 */
using Microsoft.VisualBasic;
using MyTypes;
using Ext;
using System.Windows.Forms;
using Computer;
using Interrupt;

sealed partial class CodeAlg
{
    /// <summary>
    /// The attribute marks this field as the backing store for the named property. Other code
    /// should read and write through the property so that the setter's locking and any event
    /// rewiring apply.
    /// </summary>
    [System.Runtime.CompilerServices.AccessedThroughProperty("Окно10ПамятьБегунок0")]
    private static runM _Окно10ПамятьБегунок0;
    public static runM Окно10ПамятьБегунок0
    {
        // The getter takes no lock, so a read running alongside an assignment sees either the old
        // or the new reference.
        get
        {
            return _Окно10ПамятьБегунок0;
        }
        // Synchronized on a static accessor locks on the CodeAlg type, so concurrent assignments
        // to any of these properties are serialized against each other.
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
        set
        {
            // This is a plain replacement with no handlers attached, so changing the value leaves
            // nothing to undo.
            _Окно10ПамятьБегунок0 = value;
        }
    }

    [System.Runtime.CompilerServices.AccessedThroughProperty("Окно10КнопкаНаВесьЭкран0")]
    private static runB _Окно10КнопкаНаВесьЭкран0;
    public static runB Окно10КнопкаНаВесьЭкран0
    {
        get
        {
            return _Окно10КнопкаНаВесьЭкран0;
        }
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
        set
        {
            // Unsubscribing first stops the button being replaced from calling into this class.
            // Without it, the old button would keep running the click handler after reassignment.
            if (_Окно10КнопкаНаВесьЭкран0 != null)
            {
                _Окно10КнопкаНаВесьЭкран0.Click -= Окно10КнопкаНаВесьЭкран0_Click;

            }

            // The order is detach from the old object, store, then attach to the new one.
            // Reassigning the same button removes and re-adds the handler, so the subscription is
            // not doubled.
            _Окно10КнопкаНаВесьЭкран0 = value;
            // The null check lets callers clear the reference by assigning null without an
            // exception.
            if (_Окно10КнопкаНаВесьЭкран0 != null)
            {
                _Окно10КнопкаНаВесьЭкран0.Click += Окно10КнопкаНаВесьЭкран0_Click;

            }
        }
    }

    [System.Runtime.CompilerServices.AccessedThroughProperty("Окно10Медиа10")]
    private static runMd _Окно10Медиа10;
    public static runMd Окно10Медиа10
    {
        get
        {
            return _Окно10Медиа10;
        }
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
        set
        {
            // Four events are detached here and reattached below. An event added to one list must
            // also be added to the other, or the old media object keeps a stale subscription or
            // the new one misses it.
            if (_Окно10Медиа10 != null)
            {
                _Окно10Медиа10.OnEnd -= Окно10Медиа10_Onend;
                _Окно10Медиа10.DoubleClick -= Окно10Медиа10_Doubleclick;
                _Окно10Медиа10.Created -= Окно10Медиа10_Created;
                _Окно10Медиа10.SizeChanged -= Окно10Медиа10_SizeChangedNado;

            }

            // For example, assigning object A and then object B leaves A with none of the four
            // handlers and B with each of them once.
            _Окно10Медиа10 = value;
            if (_Окно10Медиа10 != null)
            {
                _Окно10Медиа10.OnEnd += Окно10Медиа10_Onend;
                _Окно10Медиа10.DoubleClick += Окно10Медиа10_Doubleclick;
                _Окно10Медиа10.Created += Окно10Медиа10_Created;
                _Окно10Медиа10.SizeChanged += Окно10Медиа10_SizeChangedNado;

            }
        }
    }

    [System.Runtime.CompilerServices.AccessedThroughProperty("_Полезные_объекты0_Полезные_объекты0")]
    private static runF __Полезные_объекты0_Полезные_объекты0;
    public static runF _Полезные_объекты0_Полезные_объекты0
    {
        get
        {
            return __Полезные_объекты0_Полезные_объекты0;
        }
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
        set
        {
            // The form's closing and disposed events use the same detach-store-attach sequence, so
            // swapping forms never leaves the previous form calling these handlers.
            if (__Полезные_объекты0_Полезные_объекты0 != null)
            {
                __Полезные_объекты0_Полезные_объекты0.FormClosing -= _Полезные_объекты0_Полезные_объекты0_FormClosingNado;
                __Полезные_объекты0_Полезные_объекты0.Disposed -= _Полезные_объекты0_Полезные_объекты0_DisposedEnd;

            }

            // When the stored form is disposed, its Disposed handler is still attached at that
            // moment, because only a later assignment here removes it.
            __Полезные_объекты0_Полезные_объекты0 = value;
            if (__Полезные_объекты0_Полезные_объекты0 != null)
            {
                __Полезные_объекты0_Полезные_объекты0.FormClosing += _Полезные_объекты0_Полезные_объекты0_FormClosingNado;
                __Полезные_объекты0_Полезные_объекты0.Disposed += _Полезные_объекты0_Полезные_объекты0_DisposedEnd;

            }
        }
    }

    /// <summary>
    /// This PoleznieObj reference and those following it carry no event wiring. Their setters only
    /// store the value under the type lock.
    /// </summary>
    [System.Runtime.CompilerServices.AccessedThroughProperty("_Полезные_объекты0_Экран0")]
    private static PoleznieObj __Полезные_объекты0_Экран0;
    public static PoleznieObj _Полезные_объекты0_Экран0
    {
        get
        {
            return __Полезные_объекты0_Экран0;
        }
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
        set
        {
            __Полезные_объекты0_Экран0 = value;
        }
    }

    /// <summary>
    /// Like every static field here, this one is null until something assigns it, so readers must
    /// allow for null.
    /// </summary>
    [System.Runtime.CompilerServices.AccessedThroughProperty("_Полезные_объекты0_Файлы_и_папки0")]
    private static PoleznieObj __Полезные_объекты0_Файлы_и_папки0;
    public static PoleznieObj _Полезные_объекты0_Файлы_и_папки0
    {
        get
        {
            return __Полезные_объекты0_Файлы_и_папки0;
        }
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
        set
        {
            __Полезные_объекты0_Файлы_и_папки0 = value;
        }
    }

    [System.Runtime.CompilerServices.AccessedThroughProperty("_Полезные_объекты0_Прерывания0")]
    private static PoleznieObj __Полезные_объекты0_Прерывания0;
    public static PoleznieObj _Полезные_объекты0_Прерывания0
    {
        get
        {
            return __Полезные_объекты0_Прерывания0;
        }
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
        set
        {
            __Полезные_объекты0_Прерывания0 = value;
        }
    }

    /// <summary>
    /// Each PoleznieObj reference is independent. Assigning one does not touch the others, even
    /// when they hold the same instance.
    /// </summary>
    [System.Runtime.CompilerServices.AccessedThroughProperty("_Полезные_объекты0_Система0")]
    private static PoleznieObj __Полезные_объекты0_Система0;
    public static PoleznieObj _Полезные_объекты0_Система0
    {
        get
        {
            return __Полезные_объекты0_Система0;
        }
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
        set
        {
            __Полезные_объекты0_Система0 = value;
        }
    }

    [System.Runtime.CompilerServices.AccessedThroughProperty("_Полезные_объекты0_Реестр0")]
    private static PoleznieObj __Полезные_объекты0_Реестр0;
    public static PoleznieObj _Полезные_объекты0_Реестр0
    {
        get
        {
            return __Полезные_объекты0_Реестр0;
        }
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
        set
        {
            __Полезные_объекты0_Реестр0 = value;
        }
    }

    /// <summary>
    /// Because the setter does no rewiring, replacing this object leaves any subscriptions made
    /// elsewhere on the old object in place.
    /// </summary>
    [System.Runtime.CompilerServices.AccessedThroughProperty("_Полезные_объекты0_Вызвать_событие0")]
    private static PoleznieObj __Полезные_объекты0_Вызвать_событие0;
    public static PoleznieObj _Полезные_объекты0_Вызвать_событие0
    {
        get
        {
            return __Полезные_объекты0_Вызвать_событие0;
        }
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
        set
        {
            __Полезные_объекты0_Вызвать_событие0 = value;
        }
    }

    [System.Runtime.CompilerServices.AccessedThroughProperty("_Полезные_объекты0_Текст0")]
    private static PoleznieObj __Полезные_объекты0_Текст0;
    public static PoleznieObj _Полезные_объекты0_Текст0
    {
        get
        {
            return __Полезные_объекты0_Текст0;
        }
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
        set
        {
            __Полезные_объекты0_Текст0 = value;
        }
    }

    [System.Runtime.CompilerServices.AccessedThroughProperty("_Полезные_объекты0_Показать_сообщение0")]
    private static PoleznieObj __Полезные_объекты0_Показать_сообщение0;
    public static PoleznieObj _Полезные_объекты0_Показать_сообщение0
    {
        get
        {
            return __Полезные_объекты0_Показать_сообщение0;
        }
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
        set
        {
            __Полезные_объекты0_Показать_сообщение0 = value;
        }
    }

    [System.Runtime.CompilerServices.AccessedThroughProperty("_Полезные_объекты0_Дата0")]
    private static PoleznieObj __Полезные_объекты0_Дата0;
    public static PoleznieObj _Полезные_объекты0_Дата0
    {
        get
        {
            return __Полезные_объекты0_Дата0;
        }
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
        set
        {
            __Полезные_объекты0_Дата0 = value;
        }
    }

    /// <summary>
    /// This is the last of the plain references and follows the same rules: a locked store, an
    /// unlocked read, and a null default.
    /// </summary>
    [System.Runtime.CompilerServices.AccessedThroughProperty("_Полезные_объекты0_Расширенные_возможности0")]
    private static PoleznieObj __Полезные_объекты0_Расширенные_возможности0;
    public static PoleznieObj _Полезные_объекты0_Расширенные_возможности0
    {
        get
        {
            return __Полезные_объекты0_Расширенные_возможности0;
        }
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
        set
        {
            __Полезные_объекты0_Расширенные_возможности0 = value;
        }
    }

}
