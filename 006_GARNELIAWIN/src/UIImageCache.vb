''' <summary>
''' Loads the program's embedded images from the project resources on first request and keeps each
''' one in a private field, so later reads return the same Image object instead of reading the
''' resource again. Callers normally reach a cache through the shared Instance property, which keeps
''' one cache per thread, so each thread fills its own set of images. Each image has one backing
''' field and one read-only getter. The getter tests the field for Nothing, copies the resource into
''' it on the first read and returns it, and most getters do this inside a SyncLock on LockObject.
''' No member clears or disposes a cached image.
''' </summary>
Public Class UIImageCache
    ''' <summary>
    ''' ThreadStatic gives each thread its own copy of mInstance, so the Nothing check in Instance
    ''' only sees the current thread's slot. Example: the UI thread and a worker thread each read
    ''' Instance and get two different UIImageCache objects. Each of them then loads
    ''' LAMP_RED_ON_18x17 separately the first time it asks, and the two returned references are not
    ''' the same object.
    ''' </summary>
    <ThreadStatic()> _
    Private Shared mInstance As UIImageCache = Nothing
    ''' <summary>
    ''' Returns the calling thread's cache and creates it on that thread's first access. The same
    ''' thread always gets the same object back, so its cached images are reused across calls.
    ''' </summary>
    Public Shared ReadOnly Property Instance As UIImageCache
        Get
            ' Because the slot is per thread, two threads can pass this test at the same moment
            ' without touching each other's value; each then fills its own slot.
            If mInstance Is Nothing Then
                ' The class declares no constructor, so VB provides a public parameterless one.
                ' Code can also create caches directly with New, and such objects have their own
                ' fields and their own lock, separate from the ones handed out here.
                mInstance = New UIImageCache()
            End If
            ' The reference stays in this thread's slot, so the cache and every image it has
            ' loaded remain reachable for the life of the thread.
            Return mInstance
        End Get
    End Property
    ''' <summary>
    ''' Dim at class level makes this a private instance field, so the lock belongs to one cache
    ''' object. Getters on different caches never block each other, and the lock only serializes
    ''' reads when one cache reference is used from several threads. It is created with the object,
    ''' before any getter can run, so SyncLock never receives Nothing.
    ''' </summary>
    Dim LockObject As New Object()
    ''' <summary>
    ''' Backing slot for CONTROL_CAPTION_HOT, where Nothing means not loaded yet. Only the getter
    ''' below writes it, and once it holds a non-Nothing image it is never changed again.
    ''' </summary>
    Private mCONTROL_CAPTION_HOT As System.Drawing.Image = Nothing
    ''' <summary>
    ''' Every getter in the class repeats this lazy pattern: the first read loads the resource and
    ''' later reads return the stored reference. Two reads on the same cache therefore give the
    ''' identical object.
    ''' </summary>
    Public ReadOnly Property CONTROL_CAPTION_HOT() As System.Drawing.Image
        Get
            ' The lock covers both the test and the assignment. Two threads sharing this cache
            ' therefore cannot both see Nothing and each store a different image; the second one
            ' waits and then finds the field filled.
            SyncLock LockObject
                ' If the resource read yields Nothing, the field stays Nothing. The next read then
                ' tries the resource again instead of remembering the failed attempt.
                If (mCONTROL_CAPTION_HOT Is Nothing) Then
                    ' The value is stored as the resource accessor returns it. No copy, resize or
                    ' format change is made here, so callers get the image exactly as the resource
                    ' holds it.
                    mCONTROL_CAPTION_HOT = My.Resources.Resources.CONTROL_CAPTION_HOT
                End If
                ' Returning from inside SyncLock is fine, because the lock is released as the
                ' block exits, whether by Return or by an exception.
                Return mCONTROL_CAPTION_HOT
            End SyncLock
        End Get
    End Property
    ''' <summary>
    ''' Backing slot for the plain caption image. It is filled independently of the _HOT slot above,
    ''' so reading CONTROL_CAPTION never loads CONTROL_CAPTION_HOT, and the reverse also holds.
    ''' </summary>
    Private mCONTROL_CAPTION As System.Drawing.Image = Nothing
    Public ReadOnly Property CONTROL_CAPTION() As System.Drawing.Image
        Get
            ' Every getter locks the same LockObject. While one getter on this cache is loading
            ' its resource, reads of any other image on the same cache wait, including images that
            ' are already loaded.
            SyncLock LockObject
                If (mCONTROL_CAPTION Is Nothing) Then
                    ' The first read costs a resource load. After that this line is skipped, and
                    ' each read is only a field access under the lock.
                    mCONTROL_CAPTION = My.Resources.Resources.CONTROL_CAPTION
                End If
                Return mCONTROL_CAPTION
            End SyncLock
        End Get
    End Property
    ''' <summary>
    ''' The 430 caption variants each have their own slot. This one, CONTROL_CAPTION_430 near the
    ''' end of the class and Caption_430x32 below are three distinct resources cached separately.
    ''' </summary>
    Private mCONTROL_CAPTION_HOT_430 As System.Drawing.Image = Nothing
    Public ReadOnly Property CONTROL_CAPTION_HOT_430() As System.Drawing.Image
        Get
            SyncLock LockObject
                If (mCONTROL_CAPTION_HOT_430 Is Nothing) Then
                    ' The assignment stores the reference itself, so every later caller on this
                    ' cache receives the same Image object rather than a copy.
                    mCONTROL_CAPTION_HOT_430 = My.Resources.Resources.CONTROL_CAPTION_HOT_430
                End If
                Return mCONTROL_CAPTION_HOT_430
            End SyncLock
        End Get
    End Property
    ''' <summary>
    ''' Caption_430x32 keeps the resource's mixed casing. The getter names the resource member
    ''' directly, so renaming the resource also means editing the assignment inside this getter.
    ''' </summary>
    Private mCaption_430x32 As System.Drawing.Image = Nothing
    Public ReadOnly Property Caption_430x32() As System.Drawing.Image
        Get
            SyncLock LockObject
                If (mCaption_430x32 Is Nothing) Then
                    mCaption_430x32 = My.Resources.Resources.Caption_430x32
                End If
                Return mCaption_430x32
            End SyncLock
        End Get
    End Property
    ''' <summary>
    ''' Each of the BIG switch-button images (RULE, RULEBLINK, ON, BLINK) has a normal-size
    ''' counterpart declared right after this group. The size is chosen by picking the property, not
    ''' by scaling.
    ''' </summary>
    Private mSWITCH_BUTTON_RULE_BIG As System.Drawing.Image = Nothing
    Public ReadOnly Property SWITCH_BUTTON_RULE_BIG() As System.Drawing.Image
        Get
            SyncLock LockObject
                If (mSWITCH_BUTTON_RULE_BIG Is Nothing) Then
                    ' No size check is made on the loaded image. Callers get whatever the resource
                    ' holds, whatever the _BIG suffix suggests.
                    mSWITCH_BUTTON_RULE_BIG = My.Resources.Resources.SWITCH_BUTTON_RULE_BIG
                End If
                Return mSWITCH_BUTTON_RULE_BIG
            End SyncLock
        End Get
    End Property
    ''' <summary>
    ''' Each state has its own field. Code that switches between RULE_BIG and RULEBLINK_BIG on every
    ''' refresh therefore pays the resource load only on the first read of each.
    ''' </summary>
    Private mSWITCH_BUTTON_RULEBLINK_BIG As System.Drawing.Image = Nothing
    Public ReadOnly Property SWITCH_BUTTON_RULEBLINK_BIG() As System.Drawing.Image
        Get
            SyncLock LockObject
                If (mSWITCH_BUTTON_RULEBLINK_BIG Is Nothing) Then
                    mSWITCH_BUTTON_RULEBLINK_BIG = My.Resources.Resources.SWITCH_BUTTON_RULEBLINK_BIG
                End If
                Return mSWITCH_BUTTON_RULEBLINK_BIG
            End SyncLock
        End Get
    End Property
    ''' <summary>
    ''' Once this slot holds an image it is never reset or replaced. Nothing in the class clears a
    ''' field, so the image stays in memory until the cache object itself is collected.
    ''' </summary>
    Private mSWITCH_BUTTON_ON_BIG As System.Drawing.Image = Nothing
    Public ReadOnly Property SWITCH_BUTTON_ON_BIG() As System.Drawing.Image
        Get
            SyncLock LockObject
                If (mSWITCH_BUTTON_ON_BIG Is Nothing) Then
                    mSWITCH_BUTTON_ON_BIG = My.Resources.Resources.SWITCH_BUTTON_ON_BIG
                End If
                Return mSWITCH_BUTTON_ON_BIG
            End SyncLock
        End Get
    End Property
    ''' <summary>
    ''' BLINK_BIG is the fourth BIG state. Adding another state means adding a field, a getter
    ''' following the same pattern and the matching resource.
    ''' </summary>
    Private mSWITCH_BUTTON_BLINK_BIG As System.Drawing.Image = Nothing
    Public ReadOnly Property SWITCH_BUTTON_BLINK_BIG() As System.Drawing.Image
        Get
            SyncLock LockObject
                If (mSWITCH_BUTTON_BLINK_BIG Is Nothing) Then
                    mSWITCH_BUTTON_BLINK_BIG = My.Resources.Resources.SWITCH_BUTTON_BLINK_BIG
                End If
                Return mSWITCH_BUTTON_BLINK_BIG
            End SyncLock
        End Get
    End Property
    ''' <summary>
    ''' Normal-size RULE image. It shares nothing with SWITCH_BUTTON_RULE_BIG except the lock, so
    ''' loading one leaves the other's slot at Nothing.
    ''' </summary>
    Private mSWITCH_BUTTON_RULE As System.Drawing.Image = Nothing
    Public ReadOnly Property SWITCH_BUTTON_RULE() As System.Drawing.Image
        Get
            SyncLock LockObject
                If (mSWITCH_BUTTON_RULE Is Nothing) Then
                    mSWITCH_BUTTON_RULE = My.Resources.Resources.SWITCH_BUTTON_RULE
                End If
                Return mSWITCH_BUTTON_RULE
            End SyncLock
        End Get
    End Property
    ''' <summary>
    ''' Field and getter are paired only by hand. The getter tests, fills and returns
    ''' mSWITCH_BUTTON_RULEBLINK alone, so pointing any of its three lines at another field would
    ''' hand out a different image.
    ''' </summary>
    Private mSWITCH_BUTTON_RULEBLINK As System.Drawing.Image = Nothing
    Public ReadOnly Property SWITCH_BUTTON_RULEBLINK() As System.Drawing.Image
        Get
            SyncLock LockObject
                If (mSWITCH_BUTTON_RULEBLINK Is Nothing) Then
                    mSWITCH_BUTTON_RULEBLINK = My.Resources.Resources.SWITCH_BUTTON_RULEBLINK
                End If
                Return mSWITCH_BUTTON_RULEBLINK
            End SyncLock
        End Get
    End Property
    ''' <summary>
    ''' Example on one cache: the first read of SWITCH_BUTTON_ON finds Nothing and loads the
    ''' resource. The second read finds the image and returns the same reference, so ReferenceEquals
    ''' on the two results is True.
    ''' </summary>
    Private mSWITCH_BUTTON_ON As System.Drawing.Image = Nothing
    Public ReadOnly Property SWITCH_BUTTON_ON() As System.Drawing.Image
        Get
            SyncLock LockObject
                If (mSWITCH_BUTTON_ON Is Nothing) Then
                    mSWITCH_BUTTON_ON = My.Resources.Resources.SWITCH_BUTTON_ON
                End If
                Return mSWITCH_BUTTON_ON
            End SyncLock
        End Get
    End Property
    ''' <summary>
    ''' Last of the normal-size switch states. It is independent of the others, so a caller that
    ''' needs all four images pays at most four loads, one per image.
    ''' </summary>
    Private mSWITCH_BUTTON_BLINK As System.Drawing.Image = Nothing
    Public ReadOnly Property SWITCH_BUTTON_BLINK() As System.Drawing.Image
        Get
            SyncLock LockObject
                If (mSWITCH_BUTTON_BLINK Is Nothing) Then
                    mSWITCH_BUTTON_BLINK = My.Resources.Resources.SWITCH_BUTTON_BLINK
                End If
                Return mSWITCH_BUTTON_BLINK
            End SyncLock
        End Get
    End Property
    ''' <summary>
    ''' Enabled and disabled bell images are separate resources, and neither is produced from the
    ''' other here, for example by greying. Both must be present in the project resources for these
    ''' getters to compile.
    ''' </summary>
    Private mBELL_DISABLED As System.Drawing.Image = Nothing
    Public ReadOnly Property BELL_DISABLED() As System.Drawing.Image
        Get
            SyncLock LockObject
                If (mBELL_DISABLED Is Nothing) Then
                    mBELL_DISABLED = My.Resources.Resources.BELL_DISABLED
                End If
                Return mBELL_DISABLED
            End SyncLock
        End Get
    End Property
    ''' <summary>
    ''' Reading BELL_ENABLED does not load BELL_DISABLED. A caller toggling between them loads each
    ''' one only at its first use.
    ''' </summary>
    Private mBELL_ENABLED As System.Drawing.Image = Nothing
    Public ReadOnly Property BELL_ENABLED() As System.Drawing.Image
        Get
            SyncLock LockObject
                If (mBELL_ENABLED Is Nothing) Then
                    mBELL_ENABLED = My.Resources.Resources.BELL_ENABLED
                End If
                Return mBELL_ENABLED
            End SyncLock
        End Get
    End Property
    ''' <summary>
    ''' The mail notification images follow the same enabled/disabled pairing as the bell images,
    ''' with each image of the pair cached in its own slot.
    ''' </summary>
    Private mNOTIFY_MAIL_ENABLED As System.Drawing.Image = Nothing
    Public ReadOnly Property NOTIFY_MAIL_ENABLED() As System.Drawing.Image
        Get
            SyncLock LockObject
                If (mNOTIFY_MAIL_ENABLED Is Nothing) Then
                    mNOTIFY_MAIL_ENABLED = My.Resources.Resources.NOTIFY_MAIL_ENABLED
                End If
                Return mNOTIFY_MAIL_ENABLED
            End SyncLock
        End Get
    End Property
    ''' <summary>
    ''' The shared lock is held only for the test, the possible load and the return, so a read of an
    ''' already loaded image blocks other getters only briefly.
    ''' </summary>
    Private mNOTIFY_MAIL_DISABLED As System.Drawing.Image = Nothing
    Public ReadOnly Property NOTIFY_MAIL_DISABLED() As System.Drawing.Image
        Get
            SyncLock LockObject
                If (mNOTIFY_MAIL_DISABLED Is Nothing) Then
                    mNOTIFY_MAIL_DISABLED = My.Resources.Resources.NOTIFY_MAIL_DISABLED
                End If
                Return mNOTIFY_MAIL_DISABLED
            End SyncLock
        End Get
    End Property
    ''' <summary>
    ''' SINGLE_SMALL and SINGLE_BIG are caption resources of their own, separate from
    ''' CONTROL_CAPTION. The cache does not relate them to each other or to the other caption
    ''' images.
    ''' </summary>
    Private mCONTROL_CAPTION_SINGLE_SMALL As System.Drawing.Image = Nothing
    Public ReadOnly Property CONTROL_CAPTION_SINGLE_SMALL() As System.Drawing.Image
        Get
            SyncLock LockObject
                If (mCONTROL_CAPTION_SINGLE_SMALL Is Nothing) Then
                    mCONTROL_CAPTION_SINGLE_SMALL = My.Resources.Resources.CONTROL_CAPTION_SINGLE_SMALL
                End If
                Return mCONTROL_CAPTION_SINGLE_SMALL
            End SyncLock
        End Get
    End Property
    Private mCONTROL_CAPTION_SINGLE_BIG As System.Drawing.Image = Nothing
    Public ReadOnly Property CONTROL_CAPTION_SINGLE_BIG() As System.Drawing.Image
        Get
            SyncLock LockObject
                If (mCONTROL_CAPTION_SINGLE_BIG Is Nothing) Then
                    mCONTROL_CAPTION_SINGLE_BIG = My.Resources.Resources.CONTROL_CAPTION_SINGLE_BIG
                End If
                Return mCONTROL_CAPTION_SINGLE_BIG
            End SyncLock
        End Get
    End Property
    ''' <summary>
    ''' These are the error lamps at the large sizes. At 150x30 the name ends in _ON, while the
    ''' 125x125 and 249x249 error images below do not, so the exact property name differs per size.
    ''' </summary>
    Private mLAMP_ERROR_ON_150x30 As System.Drawing.Image = Nothing
    Public ReadOnly Property LAMP_ERROR_ON_150x30() As System.Drawing.Image
        Get
            SyncLock LockObject
                If (mLAMP_ERROR_ON_150x30 Is Nothing) Then
                    mLAMP_ERROR_ON_150x30 = My.Resources.Resources.LAMP_ERROR_ON_150x30
                End If
                Return mLAMP_ERROR_ON_150x30
            End SyncLock
        End Get
    End Property
    ''' <summary>
    ''' The size is fixed by the resource chosen. The cache keeps only the original image, so a
    ''' caller drawing at another size has to scale the returned image itself.
    ''' </summary>
    Private mLAMP_ERROR_125x125 As System.Drawing.Image = Nothing
    Public ReadOnly Property LAMP_ERROR_125x125() As System.Drawing.Image
        Get
            SyncLock LockObject
                If (mLAMP_ERROR_125x125 Is Nothing) Then
                    mLAMP_ERROR_125x125 = My.Resources.Resources.LAMP_ERROR_125x125
                End If
                Return mLAMP_ERROR_125x125
            End SyncLock
        End Get
    End Property
    ''' <summary>
    ''' Largest error lamp. Once loaded it stays in memory like every other image here, since no
    ''' getter releases its field.
    ''' </summary>
    Private mLAMP_ERROR_249x249 As System.Drawing.Image = Nothing
    Public ReadOnly Property LAMP_ERROR_249x249() As System.Drawing.Image
        Get
            SyncLock LockObject
                If (mLAMP_ERROR_249x249 Is Nothing) Then
                    mLAMP_ERROR_249x249 = My.Resources.Resources.LAMP_ERROR_249x249
                End If
                Return mLAMP_ERROR_249x249
            End SyncLock
        End Get
    End Property
    ''' <summary>
    ''' The 18x17 lamp set starts here. It has ON and OFF images for BLUE, GREEN, RED, YELLOW,
    ''' WHITE, SOUND and JOB, plus EMPTY; the 18x17 ERROR, COUNTER and BASE images sit near the end
    ''' of the class.
    ''' </summary>
    Private mLAMP_BLUE_ON_18x17 As System.Drawing.Image = Nothing
    Public ReadOnly Property LAMP_BLUE_ON_18x17() As System.Drawing.Image
        Get
            SyncLock LockObject
                If (mLAMP_BLUE_ON_18x17 Is Nothing) Then
                    mLAMP_BLUE_ON_18x17 = My.Resources.Resources.LAMP_BLUE_ON_18x17
                End If
                Return mLAMP_BLUE_ON_18x17
            End SyncLock
        End Get
    End Property
    ''' <summary>
    ''' Each ON/OFF pair is two unrelated slots. Showing OFF after ON triggers a second resource
    ''' load the first time OFF is read.
    ''' </summary>
    Private mLAMP_BLUE_OFF_18x17 As System.Drawing.Image = Nothing
    Public ReadOnly Property LAMP_BLUE_OFF_18x17() As System.Drawing.Image
        Get
            SyncLock LockObject
                If (mLAMP_BLUE_OFF_18x17 Is Nothing) Then
                    mLAMP_BLUE_OFF_18x17 = My.Resources.Resources.LAMP_BLUE_OFF_18x17
                End If
                Return mLAMP_BLUE_OFF_18x17
            End SyncLock
        End Get
    End Property
    ''' <summary>
    ''' GREEN pair at 18x17. Choosing between ON and OFF is up to the caller; the cache only returns
    ''' the image that was asked for.
    ''' </summary>
    Private mLAMP_GREEN_ON_18x17 As System.Drawing.Image = Nothing
    Public ReadOnly Property LAMP_GREEN_ON_18x17() As System.Drawing.Image
        Get
            SyncLock LockObject
                If (mLAMP_GREEN_ON_18x17 Is Nothing) Then
                    mLAMP_GREEN_ON_18x17 = My.Resources.Resources.LAMP_GREEN_ON_18x17
                End If
                Return mLAMP_GREEN_ON_18x17
            End SyncLock
        End Get
    End Property
    Private mLAMP_GREEN_OFF_18x17 As System.Drawing.Image = Nothing
    Public ReadOnly Property LAMP_GREEN_OFF_18x17() As System.Drawing.Image
        Get
            SyncLock LockObject
                If (mLAMP_GREEN_OFF_18x17 Is Nothing) Then
                    mLAMP_GREEN_OFF_18x17 = My.Resources.Resources.LAMP_GREEN_OFF_18x17
                End If
                Return mLAMP_GREEN_OFF_18x17
            End SyncLock
        End Get
    End Property
    ''' <summary>
    ''' RED ON at 18x17. Another thread reading this through Instance gets the image from its own
    ''' cache, so the two threads hold different Image objects.
    ''' </summary>
    Private mLAMP_RED_ON_18x17 As System.Drawing.Image = Nothing
    Public ReadOnly Property LAMP_RED_ON_18x17() As System.Drawing.Image
        Get
            SyncLock LockObject
                If (mLAMP_RED_ON_18x17 Is Nothing) Then
                    mLAMP_RED_ON_18x17 = My.Resources.Resources.LAMP_RED_ON_18x17
                End If
                Return mLAMP_RED_ON_18x17
            End SyncLock
        End Get
    End Property
    ''' <summary>
    ''' OFF images are loaded only when first asked for. A lamp that is never shown off therefore
    ''' never loads its OFF resource.
    ''' </summary>
    Private mLAMP_RED_OFF_18x17 As System.Drawing.Image = Nothing
    Public ReadOnly Property LAMP_RED_OFF_18x17() As System.Drawing.Image
        Get
            SyncLock LockObject
                If (mLAMP_RED_OFF_18x17 Is Nothing) Then
                    mLAMP_RED_OFF_18x17 = My.Resources.Resources.LAMP_RED_OFF_18x17
                End If
                Return mLAMP_RED_OFF_18x17
            End SyncLock
        End Get
    End Property
    ''' <summary>
    ''' YELLOW pair, with the same pattern and the same lock and no dependency on the other colours.
    ''' </summary>
    Private mLAMP_YELLOW_ON_18x17 As System.Drawing.Image = Nothing
    Public ReadOnly Property LAMP_YELLOW_ON_18x17() As System.Drawing.Image
        Get
            SyncLock LockObject
                If (mLAMP_YELLOW_ON_18x17 Is Nothing) Then
                    mLAMP_YELLOW_ON_18x17 = My.Resources.Resources.LAMP_YELLOW_ON_18x17
                End If
                Return mLAMP_YELLOW_ON_18x17
            End SyncLock
        End Get
    End Property
    Private mLAMP_YELLOW_OFF_18x17 As System.Drawing.Image = Nothing
    Public ReadOnly Property LAMP_YELLOW_OFF_18x17() As System.Drawing.Image
        Get
            SyncLock LockObject
                If (mLAMP_YELLOW_OFF_18x17 Is Nothing) Then
                    mLAMP_YELLOW_OFF_18x17 = My.Resources.Resources.LAMP_YELLOW_OFF_18x17
                End If
                Return mLAMP_YELLOW_OFF_18x17
            End SyncLock
        End Get
    End Property
    ''' <summary>
    ''' WHITE is declared OFF first and ON second, unlike the other colours. Declaration order has
    ''' no effect, because each load happens only when its getter is read.
    ''' </summary>
    Private mLAMP_WHITE_OFF_18x17 As System.Drawing.Image = Nothing
    Public ReadOnly Property LAMP_WHITE_OFF_18x17() As System.Drawing.Image
        Get
            SyncLock LockObject
                If (mLAMP_WHITE_OFF_18x17 Is Nothing) Then
                    mLAMP_WHITE_OFF_18x17 = My.Resources.Resources.LAMP_WHITE_OFF_18x17
                End If
                Return mLAMP_WHITE_OFF_18x17
            End SyncLock
        End Get
    End Property
    Private mLAMP_WHITE_ON_18x17 As System.Drawing.Image = Nothing
    Public ReadOnly Property LAMP_WHITE_ON_18x17() As System.Drawing.Image
        Get
            SyncLock LockObject
                If (mLAMP_WHITE_ON_18x17 Is Nothing) Then
                    mLAMP_WHITE_ON_18x17 = My.Resources.Resources.LAMP_WHITE_ON_18x17
                End If
                Return mLAMP_WHITE_ON_18x17
            End SyncLock
        End Get
    End Property
    ''' <summary>
    ''' SOUND pair at 18x17, with an ON/OFF pair at 36x34 as well. The larger sizes have only a
    ''' SOUND ON image.
    ''' </summary>
    Private mLAMP_SOUND_ON_18x17 As System.Drawing.Image = Nothing
    Public ReadOnly Property LAMP_SOUND_ON_18x17() As System.Drawing.Image
        Get
            SyncLock LockObject
                If (mLAMP_SOUND_ON_18x17 Is Nothing) Then
                    mLAMP_SOUND_ON_18x17 = My.Resources.Resources.LAMP_SOUND_ON_18x17
                End If
                Return mLAMP_SOUND_ON_18x17
            End SyncLock
        End Get
    End Property
    Private mLAMP_SOUND_OFF_18x17 As System.Drawing.Image = Nothing
    Public ReadOnly Property LAMP_SOUND_OFF_18x17() As System.Drawing.Image
        Get
            SyncLock LockObject
                If (mLAMP_SOUND_OFF_18x17 Is Nothing) Then
                    mLAMP_SOUND_OFF_18x17 = My.Resources.Resources.LAMP_SOUND_OFF_18x17
                End If
                Return mLAMP_SOUND_OFF_18x17
            End SyncLock
        End Get
    End Property
    ''' <summary>
    ''' JOB pair. In this class JOB images exist only at 18x17 and 36x34.
    ''' </summary>
    Private mLAMP_JOB_ON_18x17 As System.Drawing.Image = Nothing
    Public ReadOnly Property LAMP_JOB_ON_18x17() As System.Drawing.Image
        Get
            SyncLock LockObject
                If (mLAMP_JOB_ON_18x17 Is Nothing) Then
                    mLAMP_JOB_ON_18x17 = My.Resources.Resources.LAMP_JOB_ON_18x17
                End If
                Return mLAMP_JOB_ON_18x17
            End SyncLock
        End Get
    End Property
    Private mLAMP_JOB_OFF_18x17 As System.Drawing.Image = Nothing
    Public ReadOnly Property LAMP_JOB_OFF_18x17() As System.Drawing.Image
        Get
            SyncLock LockObject
                If (mLAMP_JOB_OFF_18x17 Is Nothing) Then
                    mLAMP_JOB_OFF_18x17 = My.Resources.Resources.LAMP_JOB_OFF_18x17
                End If
                Return mLAMP_JOB_OFF_18x17
            End SyncLock
        End Get
    End Property
    ''' <summary>
    ''' EMPTY has no ON/OFF suffix. There is one EMPTY image at 18x17 and one at 36x34.
    ''' </summary>
    Private mLAMP_EMPTY_18x17 As System.Drawing.Image = Nothing
    Public ReadOnly Property LAMP_EMPTY_18x17() As System.Drawing.Image
        Get
            SyncLock LockObject
                If (mLAMP_EMPTY_18x17 Is Nothing) Then
                    mLAMP_EMPTY_18x17 = My.Resources.Resources.LAMP_EMPTY_18x17
                End If
                Return mLAMP_EMPTY_18x17
            End SyncLock
        End Get
    End Property
    ''' <summary>
    ''' The 36x34 lamp set starts here, with the same colour pairs as the 18x17 set plus COUNTER.
    ''' ERROR and BASE at 36x34 are declared near the end of the class.
    ''' </summary>
    Private mLAMP_BLUE_ON_36x34 As System.Drawing.Image = Nothing
    Public ReadOnly Property LAMP_BLUE_ON_36x34() As System.Drawing.Image
        Get
            SyncLock LockObject
                If (mLAMP_BLUE_ON_36x34 Is Nothing) Then
                    mLAMP_BLUE_ON_36x34 = My.Resources.Resources.LAMP_BLUE_ON_36x34
                End If
                Return mLAMP_BLUE_ON_36x34
            End SyncLock
        End Get
    End Property
    Private mLAMP_BLUE_OFF_36x34 As System.Drawing.Image = Nothing
    Public ReadOnly Property LAMP_BLUE_OFF_36x34() As System.Drawing.Image
        Get
            SyncLock LockObject
                If (mLAMP_BLUE_OFF_36x34 Is Nothing) Then
                    mLAMP_BLUE_OFF_36x34 = My.Resources.Resources.LAMP_BLUE_OFF_36x34
                End If
                Return mLAMP_BLUE_OFF_36x34
            End SyncLock
        End Get
    End Property
    Private mLAMP_GREEN_ON_36x34 As System.Drawing.Image = Nothing
    Public ReadOnly Property LAMP_GREEN_ON_36x34() As System.Drawing.Image
        Get
            SyncLock LockObject
                If (mLAMP_GREEN_ON_36x34 Is Nothing) Then
                    mLAMP_GREEN_ON_36x34 = My.Resources.Resources.LAMP_GREEN_ON_36x34
                End If
                Return mLAMP_GREEN_ON_36x34
            End SyncLock
        End Get
    End Property
    Private mLAMP_GREEN_OFF_36x34 As System.Drawing.Image = Nothing
    Public ReadOnly Property LAMP_GREEN_OFF_36x34() As System.Drawing.Image
        Get
            SyncLock LockObject
                If (mLAMP_GREEN_OFF_36x34 Is Nothing) Then
                    mLAMP_GREEN_OFF_36x34 = My.Resources.Resources.LAMP_GREEN_OFF_36x34
                End If
                Return mLAMP_GREEN_OFF_36x34
            End SyncLock
        End Get
    End Property
    ''' <summary>
    ''' RED ON at 36x34 is independent of RED ON at 18x17. Requesting one size never loads or reuses
    ''' the other.
    ''' </summary>
    Private mLAMP_RED_ON_36x34 As System.Drawing.Image = Nothing
    Public ReadOnly Property LAMP_RED_ON_36x34() As System.Drawing.Image
        Get
            SyncLock LockObject
                If (mLAMP_RED_ON_36x34 Is Nothing) Then
                    mLAMP_RED_ON_36x34 = My.Resources.Resources.LAMP_RED_ON_36x34
                End If
                Return mLAMP_RED_ON_36x34
            End SyncLock
        End Get
    End Property
    Private mLAMP_RED_OFF_36x34 As System.Drawing.Image = Nothing
    Public ReadOnly Property LAMP_RED_OFF_36x34() As System.Drawing.Image
        Get
            SyncLock LockObject
                If (mLAMP_RED_OFF_36x34 Is Nothing) Then
                    mLAMP_RED_OFF_36x34 = My.Resources.Resources.LAMP_RED_OFF_36x34
                End If
                Return mLAMP_RED_OFF_36x34
            End SyncLock
        End Get
    End Property
    Private mLAMP_YELLOW_ON_36x34 As System.Drawing.Image = Nothing
    Public ReadOnly Property LAMP_YELLOW_ON_36x34() As System.Drawing.Image
        Get
            SyncLock LockObject
                If (mLAMP_YELLOW_ON_36x34 Is Nothing) Then
                    mLAMP_YELLOW_ON_36x34 = My.Resources.Resources.LAMP_YELLOW_ON_36x34
                End If
                Return mLAMP_YELLOW_ON_36x34
            End SyncLock
        End Get
    End Property
    Private mLAMP_YELLOW_OFF_36x34 As System.Drawing.Image = Nothing
    Public ReadOnly Property LAMP_YELLOW_OFF_36x34() As System.Drawing.Image
        Get
            SyncLock LockObject
                If (mLAMP_YELLOW_OFF_36x34 Is Nothing) Then
                    mLAMP_YELLOW_OFF_36x34 = My.Resources.Resources.LAMP_YELLOW_OFF_36x34
                End If
                Return mLAMP_YELLOW_OFF_36x34
            End SyncLock
        End Get
    End Property
    ''' <summary>
    ''' WHITE at 36x34 is declared ON then OFF, the reverse of the 18x17 set; the order does not
    ''' change behaviour.
    ''' </summary>
    Private mLAMP_WHITE_ON_36x34 As System.Drawing.Image = Nothing
    Public ReadOnly Property LAMP_WHITE_ON_36x34() As System.Drawing.Image
        Get
            SyncLock LockObject
                If (mLAMP_WHITE_ON_36x34 Is Nothing) Then
                    mLAMP_WHITE_ON_36x34 = My.Resources.Resources.LAMP_WHITE_ON_36x34
                End If
                Return mLAMP_WHITE_ON_36x34
            End SyncLock
        End Get
    End Property
    Private mLAMP_WHITE_OFF_36x34 As System.Drawing.Image = Nothing
    Public ReadOnly Property LAMP_WHITE_OFF_36x34() As System.Drawing.Image
        Get
            SyncLock LockObject
                If (mLAMP_WHITE_OFF_36x34 Is Nothing) Then
                    mLAMP_WHITE_OFF_36x34 = My.Resources.Resources.LAMP_WHITE_OFF_36x34
                End If
                Return mLAMP_WHITE_OFF_36x34
            End SyncLock
        End Get
    End Property
    ''' <summary>
    ''' SOUND at 36x34 is the largest size that also has a SOUND OFF image.
    ''' </summary>
    Private mLAMP_SOUND_ON_36x34 As System.Drawing.Image = Nothing
    Public ReadOnly Property LAMP_SOUND_ON_36x34() As System.Drawing.Image
        Get
            SyncLock LockObject
                If (mLAMP_SOUND_ON_36x34 Is Nothing) Then
                    mLAMP_SOUND_ON_36x34 = My.Resources.Resources.LAMP_SOUND_ON_36x34
                End If
                Return mLAMP_SOUND_ON_36x34
            End SyncLock
        End Get
    End Property
    Private mLAMP_SOUND_OFF_36x34 As System.Drawing.Image = Nothing
    Public ReadOnly Property LAMP_SOUND_OFF_36x34() As System.Drawing.Image
        Get
            SyncLock LockObject
                If (mLAMP_SOUND_OFF_36x34 Is Nothing) Then
                    mLAMP_SOUND_OFF_36x34 = My.Resources.Resources.LAMP_SOUND_OFF_36x34
                End If
                Return mLAMP_SOUND_OFF_36x34
            End SyncLock
        End Get
    End Property
    ''' <summary>
    ''' COUNTER at 36x34 has no ON/OFF form. Its 18x17 counterpart is declared further down.
    ''' </summary>
    Private mLAMP_COUNTER_36x34 As System.Drawing.Image = Nothing
    Public ReadOnly Property LAMP_COUNTER_36x34() As System.Drawing.Image
        Get
            SyncLock LockObject
                If (mLAMP_COUNTER_36x34 Is Nothing) Then
                    mLAMP_COUNTER_36x34 = My.Resources.Resources.LAMP_COUNTER_36x34
                End If
                Return mLAMP_COUNTER_36x34
            End SyncLock
        End Get
    End Property
    Private mLAMP_JOB_ON_36x34 As System.Drawing.Image = Nothing
    Public ReadOnly Property LAMP_JOB_ON_36x34() As System.Drawing.Image
        Get
            SyncLock LockObject
                If (mLAMP_JOB_ON_36x34 Is Nothing) Then
                    mLAMP_JOB_ON_36x34 = My.Resources.Resources.LAMP_JOB_ON_36x34
                End If
                Return mLAMP_JOB_ON_36x34
            End SyncLock
        End Get
    End Property
    Private mLAMP_JOB_OFF_36x34 As System.Drawing.Image = Nothing
    Public ReadOnly Property LAMP_JOB_OFF_36x34() As System.Drawing.Image
        Get
            SyncLock LockObject
                If (mLAMP_JOB_OFF_36x34 Is Nothing) Then
                    mLAMP_JOB_OFF_36x34 = My.Resources.Resources.LAMP_JOB_OFF_36x34
                End If
                Return mLAMP_JOB_OFF_36x34
            End SyncLock
        End Get
    End Property
    ''' <summary>
    ''' EMPTY at 36x34 is the last state of this lamp group.
    ''' </summary>
    Private mLAMP_EMPTY_36x34 As System.Drawing.Image = Nothing
    Public ReadOnly Property LAMP_EMPTY_36x34() As System.Drawing.Image
        Get
            SyncLock LockObject
                If (mLAMP_EMPTY_36x34 Is Nothing) Then
                    mLAMP_EMPTY_36x34 = My.Resources.Resources.LAMP_EMPTY_36x34
                End If
                Return mLAMP_EMPTY_36x34
            End SyncLock
        End Get
    End Property
    ''' <summary>
    ''' The 150x30 set has only ON images per colour. The single off image at this size is
    ''' LAMP_OFF_150x30, whose name carries no colour, and the error image is LAMP_ERROR_ON_150x30
    ''' above.
    ''' </summary>
    Private mLAMP_BLUE_ON_150x30 As System.Drawing.Image = Nothing
    Public ReadOnly Property LAMP_BLUE_ON_150x30() As System.Drawing.Image
        Get
            SyncLock LockObject
                If (mLAMP_BLUE_ON_150x30 Is Nothing) Then
                    mLAMP_BLUE_ON_150x30 = My.Resources.Resources.LAMP_BLUE_ON_150x30
                End If
                Return mLAMP_BLUE_ON_150x30
            End SyncLock
        End Get
    End Property
    Private mLAMP_GREEN_ON_150x30 As System.Drawing.Image = Nothing
    Public ReadOnly Property LAMP_GREEN_ON_150x30() As System.Drawing.Image
        Get
            SyncLock LockObject
                If (mLAMP_GREEN_ON_150x30 Is Nothing) Then
                    mLAMP_GREEN_ON_150x30 = My.Resources.Resources.LAMP_GREEN_ON_150x30
                End If
                Return mLAMP_GREEN_ON_150x30
            End SyncLock
        End Get
    End Property
    Private mLAMP_RED_ON_150x30 As System.Drawing.Image = Nothing
    Public ReadOnly Property LAMP_RED_ON_150x30() As System.Drawing.Image
        Get
            SyncLock LockObject
                If (mLAMP_RED_ON_150x30 Is Nothing) Then
                    mLAMP_RED_ON_150x30 = My.Resources.Resources.LAMP_RED_ON_150x30
                End If
                Return mLAMP_RED_ON_150x30
            End SyncLock
        End Get
    End Property
    Private mLAMP_YELLOW_ON_150x30 As System.Drawing.Image = Nothing
    Public ReadOnly Property LAMP_YELLOW_ON_150x30() As System.Drawing.Image
        Get
            SyncLock LockObject
                If (mLAMP_YELLOW_ON_150x30 Is Nothing) Then
                    mLAMP_YELLOW_ON_150x30 = My.Resources.Resources.LAMP_YELLOW_ON_150x30
                End If
                Return mLAMP_YELLOW_ON_150x30
            End SyncLock
        End Get
    End Property
    Private mLAMP_WHITE_ON_150x30 As System.Drawing.Image = Nothing
    Public ReadOnly Property LAMP_WHITE_ON_150x30() As System.Drawing.Image
        Get
            SyncLock LockObject
                If (mLAMP_WHITE_ON_150x30 Is Nothing) Then
                    mLAMP_WHITE_ON_150x30 = My.Resources.Resources.LAMP_WHITE_ON_150x30
                End If
                Return mLAMP_WHITE_ON_150x30
            End SyncLock
        End Get
    End Property
    Private mLAMP_SOUND_ON_150x30 As System.Drawing.Image = Nothing
    Public ReadOnly Property LAMP_SOUND_ON_150x30() As System.Drawing.Image
        Get
            SyncLock LockObject
                If (mLAMP_SOUND_ON_150x30 Is Nothing) Then
                    mLAMP_SOUND_ON_150x30 = My.Resources.Resources.LAMP_SOUND_ON_150x30
                End If
                Return mLAMP_SOUND_ON_150x30
            End SyncLock
        End Get
    End Property
    ''' <summary>
    ''' Only OFF image at 150x30. No rule in this class links it to a colour; the caller decides
    ''' when to show it in place of an ON image.
    ''' </summary>
    Private mLAMP_OFF_150x30 As System.Drawing.Image = Nothing
    Public ReadOnly Property LAMP_OFF_150x30() As System.Drawing.Image
        Get
            SyncLock LockObject
                If (mLAMP_OFF_150x30 Is Nothing) Then
                    mLAMP_OFF_150x30 = My.Resources.Resources.LAMP_OFF_150x30
                End If
                Return mLAMP_OFF_150x30
            End SyncLock
        End Get
    End Property
    ''' <summary>
    ''' The 125x125 set starts here: one OFF image, then ON images for BLUE, GREEN, RED, YELLOW,
    ''' WHITE and SOUND. LAMP_ERROR_125x125 is declared with the other error lamps above.
    ''' </summary>
    Private mLAMP_OFF_125x125 As System.Drawing.Image = Nothing
    Public ReadOnly Property LAMP_OFF_125x125() As System.Drawing.Image
        Get
            SyncLock LockObject
                If (mLAMP_OFF_125x125 Is Nothing) Then
                    mLAMP_OFF_125x125 = My.Resources.Resources.LAMP_OFF_125x125
                End If
                Return mLAMP_OFF_125x125
            End SyncLock
        End Get
    End Property
    Private mLAMP_BLUE_ON_125x125 As System.Drawing.Image = Nothing
    Public ReadOnly Property LAMP_BLUE_ON_125x125() As System.Drawing.Image
        Get
            SyncLock LockObject
                If (mLAMP_BLUE_ON_125x125 Is Nothing) Then
                    mLAMP_BLUE_ON_125x125 = My.Resources.Resources.LAMP_BLUE_ON_125x125
                End If
                Return mLAMP_BLUE_ON_125x125
            End SyncLock
        End Get
    End Property
    Private mLAMP_GREEN_ON_125x125 As System.Drawing.Image = Nothing
    Public ReadOnly Property LAMP_GREEN_ON_125x125() As System.Drawing.Image
        Get
            SyncLock LockObject
                If (mLAMP_GREEN_ON_125x125 Is Nothing) Then
                    mLAMP_GREEN_ON_125x125 = My.Resources.Resources.LAMP_GREEN_ON_125x125
                End If
                Return mLAMP_GREEN_ON_125x125
            End SyncLock
        End Get
    End Property
    Private mLAMP_RED_ON_125x125 As System.Drawing.Image = Nothing
    Public ReadOnly Property LAMP_RED_ON_125x125() As System.Drawing.Image
        Get
            SyncLock LockObject
                If (mLAMP_RED_ON_125x125 Is Nothing) Then
                    mLAMP_RED_ON_125x125 = My.Resources.Resources.LAMP_RED_ON_125x125
                End If
                Return mLAMP_RED_ON_125x125
            End SyncLock
        End Get
    End Property
    Private mLAMP_YELLOW_ON_125x125 As System.Drawing.Image = Nothing
    Public ReadOnly Property LAMP_YELLOW_ON_125x125() As System.Drawing.Image
        Get
            SyncLock LockObject
                If (mLAMP_YELLOW_ON_125x125 Is Nothing) Then
                    mLAMP_YELLOW_ON_125x125 = My.Resources.Resources.LAMP_YELLOW_ON_125x125
                End If
                Return mLAMP_YELLOW_ON_125x125
            End SyncLock
        End Get
    End Property
    Private mLAMP_WHITE_ON_125x125 As System.Drawing.Image = Nothing
    Public ReadOnly Property LAMP_WHITE_ON_125x125() As System.Drawing.Image
        Get
            SyncLock LockObject
                If (mLAMP_WHITE_ON_125x125 Is Nothing) Then
                    mLAMP_WHITE_ON_125x125 = My.Resources.Resources.LAMP_WHITE_ON_125x125
                End If
                Return mLAMP_WHITE_ON_125x125
            End SyncLock
        End Get
    End Property
    Private mLAMP_SOUND_ON_125x125 As System.Drawing.Image = Nothing
    Public ReadOnly Property LAMP_SOUND_ON_125x125() As System.Drawing.Image
        Get
            SyncLock LockObject
                If (mLAMP_SOUND_ON_125x125 Is Nothing) Then
                    mLAMP_SOUND_ON_125x125 = My.Resources.Resources.LAMP_SOUND_ON_125x125
                End If
                Return mLAMP_SOUND_ON_125x125
            End SyncLock
        End Get
    End Property
    ''' <summary>
    ''' The 249x249 set starts here and is laid out like the 125x125 one: OFF first, then the
    ''' coloured and SOUND ON images. LAMP_ERROR_249x249 is declared above.
    ''' </summary>
    Private mLAMP_OFF_249x249 As System.Drawing.Image = Nothing
    Public ReadOnly Property LAMP_OFF_249x249() As System.Drawing.Image
        Get
            SyncLock LockObject
                If (mLAMP_OFF_249x249 Is Nothing) Then
                    mLAMP_OFF_249x249 = My.Resources.Resources.LAMP_OFF_249x249
                End If
                Return mLAMP_OFF_249x249
            End SyncLock
        End Get
    End Property
    Private mLAMP_BLUE_ON_249x249 As System.Drawing.Image = Nothing
    Public ReadOnly Property LAMP_BLUE_ON_249x249() As System.Drawing.Image
        Get
            SyncLock LockObject
                If (mLAMP_BLUE_ON_249x249 Is Nothing) Then
                    mLAMP_BLUE_ON_249x249 = My.Resources.Resources.LAMP_BLUE_ON_249x249
                End If
                Return mLAMP_BLUE_ON_249x249
            End SyncLock
        End Get
    End Property
    Private mLAMP_GREEN_ON_249x249 As System.Drawing.Image = Nothing
    Public ReadOnly Property LAMP_GREEN_ON_249x249() As System.Drawing.Image
        Get
            SyncLock LockObject
                If (mLAMP_GREEN_ON_249x249 Is Nothing) Then
                    mLAMP_GREEN_ON_249x249 = My.Resources.Resources.LAMP_GREEN_ON_249x249
                End If
                Return mLAMP_GREEN_ON_249x249
            End SyncLock
        End Get
    End Property
    Private mLAMP_RED_ON_249x249 As System.Drawing.Image = Nothing
    Public ReadOnly Property LAMP_RED_ON_249x249() As System.Drawing.Image
        Get
            SyncLock LockObject
                If (mLAMP_RED_ON_249x249 Is Nothing) Then
                    mLAMP_RED_ON_249x249 = My.Resources.Resources.LAMP_RED_ON_249x249
                End If
                Return mLAMP_RED_ON_249x249
            End SyncLock
        End Get
    End Property
    Private mLAMP_YELLOW_ON_249x249 As System.Drawing.Image = Nothing
    Public ReadOnly Property LAMP_YELLOW_ON_249x249() As System.Drawing.Image
        Get
            SyncLock LockObject
                If (mLAMP_YELLOW_ON_249x249 Is Nothing) Then
                    mLAMP_YELLOW_ON_249x249 = My.Resources.Resources.LAMP_YELLOW_ON_249x249
                End If
                Return mLAMP_YELLOW_ON_249x249
            End SyncLock
        End Get
    End Property
    Private mLAMP_WHITE_ON_249x249 As System.Drawing.Image = Nothing
    Public ReadOnly Property LAMP_WHITE_ON_249x249() As System.Drawing.Image
        Get
            SyncLock LockObject
                If (mLAMP_WHITE_ON_249x249 Is Nothing) Then
                    mLAMP_WHITE_ON_249x249 = My.Resources.Resources.LAMP_WHITE_ON_249x249
                End If
                Return mLAMP_WHITE_ON_249x249
            End SyncLock
        End Get
    End Property
    ''' <summary>
    ''' Last lamp of the 249x249 set. Like every getter it loads lazily, so the large images cost
    ''' nothing until their first read.
    ''' </summary>
    Private mLAMP_SOUND_ON_249x249 As System.Drawing.Image = Nothing
    Public ReadOnly Property LAMP_SOUND_ON_249x249() As System.Drawing.Image
        Get
            SyncLock LockObject
                If (mLAMP_SOUND_ON_249x249 Is Nothing) Then
                    mLAMP_SOUND_ON_249x249 = My.Resources.Resources.LAMP_SOUND_ON_249x249
                End If
                Return mLAMP_SOUND_ON_249x249
            End SyncLock
        End Get
    End Property
    ''' <summary>
    ''' ReportControlCenterOrder32x32 is the first of the Report images. The others, from
    ''' ReportOrderCustomImage32x32 onwards, are grouped near the end of the class.
    ''' </summary>
    Private mReportControlCenterOrder32x32 As System.Drawing.Image = Nothing
    Public ReadOnly Property ReportControlCenterOrder32x32() As System.Drawing.Image
        Get
            SyncLock LockObject
                If (mReportControlCenterOrder32x32 Is Nothing) Then
                    mReportControlCenterOrder32x32 = My.Resources.Resources.ReportControlCenterOrder32x32
                End If
                Return mReportControlCenterOrder32x32
            End SyncLock
        End Get
    End Property
    ''' <summary>
    ''' SLAVE_ADD and BACKGROUND_ADD are two separate resources, each cached independently in its
    ''' own slot.
    ''' </summary>
    Private mSLAVE_ADD As System.Drawing.Image = Nothing
    Public ReadOnly Property SLAVE_ADD() As System.Drawing.Image
        Get
            SyncLock LockObject
                If (mSLAVE_ADD Is Nothing) Then
                    mSLAVE_ADD = My.Resources.Resources.SLAVE_ADD
                End If
                Return mSLAVE_ADD
            End SyncLock
        End Get
    End Property
    Private mBACKGROUND_ADD As System.Drawing.Image = Nothing
    Public ReadOnly Property BACKGROUND_ADD() As System.Drawing.Image
        Get
            SyncLock LockObject
                If (mBACKGROUND_ADD Is Nothing) Then
                    mBACKGROUND_ADD = My.Resources.Resources.BACKGROUND_ADD
                End If
                Return mBACKGROUND_ADD
            End SyncLock
        End Get
    End Property
    ''' <summary>
    ''' green16x16_3 and yellow16x16 keep the lower-case resource names literally. The accessor
    ''' pattern is unchanged.
    ''' </summary>
    Private mgreen16x16_3 As System.Drawing.Image = Nothing
    Public ReadOnly Property green16x16_3() As System.Drawing.Image
        Get
            SyncLock LockObject
                If (mgreen16x16_3 Is Nothing) Then
                    mgreen16x16_3 = My.Resources.Resources.green16x16_3
                End If
                Return mgreen16x16_3
            End SyncLock
        End Get
    End Property
    Private myellow16x16 As System.Drawing.Image = Nothing
    Public ReadOnly Property yellow16x16() As System.Drawing.Image
        Get
            SyncLock LockObject
                If (myellow16x16 Is Nothing) Then
                    myellow16x16 = My.Resources.Resources.yellow16x16
                End If
                Return myellow16x16
            End SyncLock
        End Get
    End Property
    ''' <summary>
    ''' Transparent10x10 is loaded like the rest. The cache does not create transparent images
    ''' itself; it only returns the stored resource.
    ''' </summary>
    Private mTransparent10x10 As System.Drawing.Image = Nothing
    Public ReadOnly Property Transparent10x10() As System.Drawing.Image
        Get
            SyncLock LockObject
                If (mTransparent10x10 Is Nothing) Then
                    mTransparent10x10 = My.Resources.Resources.Transparent10x10
                End If
                Return mTransparent10x10
            End SyncLock
        End Get
    End Property
    ''' <summary>
    ''' Delete16x16, Hourglass16x16 and Ok16x16 are 16x16 by name. Ok32x32 further down is a
    ''' different resource, not a scaled copy of Ok16x16.
    ''' </summary>
    Private mDelete16x16 As System.Drawing.Image = Nothing
    Public ReadOnly Property Delete16x16() As System.Drawing.Image
        Get
            SyncLock LockObject
                If (mDelete16x16 Is Nothing) Then
                    mDelete16x16 = My.Resources.Resources.Delete16x16
                End If
                Return mDelete16x16
            End SyncLock
        End Get
    End Property
    Private mHourglass16x16 As System.Drawing.Image = Nothing
    Public ReadOnly Property Hourglass16x16() As System.Drawing.Image
        Get
            SyncLock LockObject
                If (mHourglass16x16 Is Nothing) Then
                    mHourglass16x16 = My.Resources.Resources.Hourglass16x16
                End If
                Return mHourglass16x16
            End SyncLock
        End Get
    End Property
    Private mOk16x16 As System.Drawing.Image = Nothing
    Public ReadOnly Property Ok16x16() As System.Drawing.Image
        Get
            SyncLock LockObject
                If (mOk16x16 Is Nothing) Then
                    mOk16x16 = My.Resources.Resources.Ok16x16
                End If
                Return mOk16x16
            End SyncLock
        End Get
    End Property
    ''' <summary>
    ''' Four traffic-light images at 16x50: OFF, plus GREEN, YELLOW and RED ON. Each is a separate
    ''' slot, and no ON image is built by drawing onto the OFF one.
    ''' </summary>
    Private mTRAFFICLIGHT_OFF_16x50 As System.Drawing.Image = Nothing
    Public ReadOnly Property TRAFFICLIGHT_OFF_16x50() As System.Drawing.Image
        Get
            SyncLock LockObject
                If (mTRAFFICLIGHT_OFF_16x50 Is Nothing) Then
                    mTRAFFICLIGHT_OFF_16x50 = My.Resources.Resources.TRAFFICLIGHT_OFF_16x50
                End If
                Return mTRAFFICLIGHT_OFF_16x50
            End SyncLock
        End Get
    End Property
    Private mTRAFFICLIGHT_GREEN_ON_16x50 As System.Drawing.Image = Nothing
    Public ReadOnly Property TRAFFICLIGHT_GREEN_ON_16x50() As System.Drawing.Image
        Get
            SyncLock LockObject
                If (mTRAFFICLIGHT_GREEN_ON_16x50 Is Nothing) Then
                    mTRAFFICLIGHT_GREEN_ON_16x50 = My.Resources.Resources.TRAFFICLIGHT_GREEN_ON_16x50
                End If
                Return mTRAFFICLIGHT_GREEN_ON_16x50
            End SyncLock
        End Get
    End Property
    Private mTRAFFICLIGHT_YELLOW_ON_16x50 As System.Drawing.Image = Nothing
    Public ReadOnly Property TRAFFICLIGHT_YELLOW_ON_16x50() As System.Drawing.Image
        Get
            SyncLock LockObject
                If (mTRAFFICLIGHT_YELLOW_ON_16x50 Is Nothing) Then
                    mTRAFFICLIGHT_YELLOW_ON_16x50 = My.Resources.Resources.TRAFFICLIGHT_YELLOW_ON_16x50
                End If
                Return mTRAFFICLIGHT_YELLOW_ON_16x50
            End SyncLock
        End Get
    End Property
    Private mTRAFFICLIGHT_RED_ON_16x50 As System.Drawing.Image = Nothing
    Public ReadOnly Property TRAFFICLIGHT_RED_ON_16x50() As System.Drawing.Image
        Get
            SyncLock LockObject
                If (mTRAFFICLIGHT_RED_ON_16x50 Is Nothing) Then
                    mTRAFFICLIGHT_RED_ON_16x50 = My.Resources.Resources.TRAFFICLIGHT_RED_ON_16x50
                End If
                Return mTRAFFICLIGHT_RED_ON_16x50
            End SyncLock
        End Get
    End Property
    ''' <summary>
    ''' exit_weiss3 is used under its resource name unchanged. In this class it is unrelated to
    ''' exit22xp and exit22xp1.
    ''' </summary>
    Private mexit_weiss3 As System.Drawing.Image = Nothing
    Public ReadOnly Property exit_weiss3() As System.Drawing.Image
        Get
            SyncLock LockObject
                If (mexit_weiss3 Is Nothing) Then
                    mexit_weiss3 = My.Resources.Resources.exit_weiss3
                End If
                Return mexit_weiss3
            End SyncLock
        End Get
    End Property
    ''' <summary>
    ''' info26x26, like each image here, is returned as the very object stored. Drawing onto it
    ''' therefore changes it for every later reader on this cache.
    ''' </summary>
    Private minfo26x26 As System.Drawing.Image = Nothing
    Public ReadOnly Property info26x26() As System.Drawing.Image
        Get
            SyncLock LockObject
                If (minfo26x26 Is Nothing) Then
                    minfo26x26 = My.Resources.Resources.info26x26
                End If
                Return minfo26x26
            End SyncLock
        End Get
    End Property
    ''' <summary>
    ''' next22xp and previous22xp are separate images, each loaded on its own first read. Neither is
    ''' mirrored to produce the other.
    ''' </summary>
    Private mnext22xp As System.Drawing.Image = Nothing
    Public ReadOnly Property next22xp() As System.Drawing.Image
        Get
            SyncLock LockObject
                If (mnext22xp Is Nothing) Then
                    mnext22xp = My.Resources.Resources.next22xp
                End If
                Return mnext22xp
            End SyncLock
        End Get
    End Property
    Private mprevious22xp As System.Drawing.Image = Nothing
    Public ReadOnly Property previous22xp() As System.Drawing.Image
        Get
            SyncLock LockObject
                If (mprevious22xp Is Nothing) Then
                    mprevious22xp = My.Resources.Resources.previous22xp
                End If
                Return mprevious22xp
            End SyncLock
        End Get
    End Property
    ''' <summary>
    ''' cancel22xp follows the same path. A failed load leaves the slot at Nothing, and the resource
    ''' is tried again on each later read.
    ''' </summary>
    Private mcancel22xp As System.Drawing.Image = Nothing
    Public ReadOnly Property cancel22xp() As System.Drawing.Image
        Get
            SyncLock LockObject
                If (mcancel22xp Is Nothing) Then
                    mcancel22xp = My.Resources.Resources.cancel22xp
                End If
                Return mcancel22xp
            End SyncLock
        End Get
    End Property
    ''' <summary>
    ''' exit22xp1 and exit22xp (near the end of the class) are two resources with two slots, so
    ''' reading one never fills the other.
    ''' </summary>
    Private mexit22xp1 As System.Drawing.Image = Nothing
    Public ReadOnly Property exit22xp1() As System.Drawing.Image
        Get
            SyncLock LockObject
                If (mexit22xp1 Is Nothing) Then
                    mexit22xp1 = My.Resources.Resources.exit22xp1
                End If
                Return mexit22xp1
            End SyncLock
        End Get
    End Property
    ''' <summary>
    ''' Ok32x32 is a separate resource from Ok16x16, and reading one leaves the other's slot
    ''' untouched.
    ''' </summary>
    Private mOk32x32 As System.Drawing.Image = Nothing
    Public ReadOnly Property Ok32x32() As System.Drawing.Image
        Get
            SyncLock LockObject
                If (mOk32x32 Is Nothing) Then
                    mOk32x32 = My.Resources.Resources.Ok32x32
                End If
                Return mOk32x32
            End SyncLock
        End Get
    End Property
    ''' <summary>
    ''' SETUP_SWITCHEXTERN ON and OFF are a pair of independent slots, like the bell and mail pairs.
    ''' </summary>
    Private mSETUP_SWITCHEXTERN_ON As System.Drawing.Image = Nothing
    Public ReadOnly Property SETUP_SWITCHEXTERN_ON() As System.Drawing.Image
        Get
            SyncLock LockObject
                If (mSETUP_SWITCHEXTERN_ON Is Nothing) Then
                    mSETUP_SWITCHEXTERN_ON = My.Resources.Resources.SETUP_SWITCHEXTERN_ON
                End If
                Return mSETUP_SWITCHEXTERN_ON
            End SyncLock
        End Get
    End Property
    Private mSETUP_SWITCHEXTERN_OFF As System.Drawing.Image = Nothing
    Public ReadOnly Property SETUP_SWITCHEXTERN_OFF() As System.Drawing.Image
        Get
            SyncLock LockObject
                If (mSETUP_SWITCHEXTERN_OFF Is Nothing) Then
                    mSETUP_SWITCHEXTERN_OFF = My.Resources.Resources.SETUP_SWITCHEXTERN_OFF
                End If
                Return mSETUP_SWITCHEXTERN_OFF
            End SyncLock
        End Get
    End Property
    ''' <summary>
    ''' RUNTIME_POWERLOSS comes in SMALL and LARGE. The size comes from the choice of resource, and
    ''' the cache does no resizing between them.
    ''' </summary>
    Private mRUNTIME_POWERLOSS_SMALL As System.Drawing.Image = Nothing
    Public ReadOnly Property RUNTIME_POWERLOSS_SMALL() As System.Drawing.Image
        Get
            SyncLock LockObject
                If (mRUNTIME_POWERLOSS_SMALL Is Nothing) Then
                    mRUNTIME_POWERLOSS_SMALL = My.Resources.Resources.RUNTIME_POWERLOSS_SMALL
                End If
                Return mRUNTIME_POWERLOSS_SMALL
            End SyncLock
        End Get
    End Property
    Private mRUNTIME_POWERLOSS_LARGE As System.Drawing.Image = Nothing
    Public ReadOnly Property RUNTIME_POWERLOSS_LARGE() As System.Drawing.Image
        Get
            SyncLock LockObject
                If (mRUNTIME_POWERLOSS_LARGE Is Nothing) Then
                    mRUNTIME_POWERLOSS_LARGE = My.Resources.Resources.RUNTIME_POWERLOSS_LARGE
                End If
                Return mRUNTIME_POWERLOSS_LARGE
            End SyncLock
        End Get
    End Property
    ''' <summary>
    ''' Two 32x32 routing images, SLAVE and MASTER, each cached independently.
    ''' </summary>
    Private mROUTING_SLAVE32x32 As System.Drawing.Image = Nothing
    Public ReadOnly Property ROUTING_SLAVE32x32() As System.Drawing.Image
        Get
            SyncLock LockObject
                If (mROUTING_SLAVE32x32 Is Nothing) Then
                    mROUTING_SLAVE32x32 = My.Resources.Resources.ROUTING_SLAVE32x32
                End If
                Return mROUTING_SLAVE32x32
            End SyncLock
        End Get
    End Property
    Private mROUTING_MASTER32x32 As System.Drawing.Image = Nothing
    Public ReadOnly Property ROUTING_MASTER32x32() As System.Drawing.Image
        Get
            SyncLock LockObject
                If (mROUTING_MASTER32x32 Is Nothing) Then
                    mROUTING_MASTER32x32 = My.Resources.Resources.ROUTING_MASTER32x32
                End If
                Return mROUTING_MASTER32x32
            End SyncLock
        End Get
    End Property
    ''' <summary>
    ''' RSSI3, RSSI2 and RSSI1 are three separate slots declared in descending order. The order has
    ''' no effect, because each loads on its own first read.
    ''' </summary>
    Private mRSSI3 As System.Drawing.Image = Nothing
    Public ReadOnly Property RSSI3() As System.Drawing.Image
        Get
            SyncLock LockObject
                If (mRSSI3 Is Nothing) Then
                    mRSSI3 = My.Resources.Resources.RSSI3
                End If
                Return mRSSI3
            End SyncLock
        End Get
    End Property
    Private mRSSI2 As System.Drawing.Image = Nothing
    Public ReadOnly Property RSSI2() As System.Drawing.Image
        Get
            SyncLock LockObject
                If (mRSSI2 Is Nothing) Then
                    mRSSI2 = My.Resources.Resources.RSSI2
                End If
                Return mRSSI2
            End SyncLock
        End Get
    End Property
    Private mRSSI1 As System.Drawing.Image = Nothing
    Public ReadOnly Property RSSI1() As System.Drawing.Image
        Get
            SyncLock LockObject
                If (mRSSI1 Is Nothing) Then
                    mRSSI1 = My.Resources.Resources.RSSI1
                End If
                Return mRSSI1
            End SyncLock
        End Get
    End Property
    ''' <summary>
    ''' Redo reads the resource of the same name. The shared name is the only link between the two.
    ''' </summary>
    Private mRedo As System.Drawing.Image = Nothing
    Public ReadOnly Property Redo() As System.Drawing.Image
        Get
            SyncLock LockObject
                If (mRedo Is Nothing) Then
                    mRedo = My.Resources.Resources.Redo
                End If
                Return mRedo
            End SyncLock
        End Get
    End Property
    ''' <summary>
    ''' picOrderImage keeps the resource's lower-case prefix as its property name.
    ''' </summary>
    Private mpicOrderImage As System.Drawing.Image = Nothing
    Public ReadOnly Property picOrderImage() As System.Drawing.Image
        Get
            SyncLock LockObject
                If (mpicOrderImage Is Nothing) Then
                    mpicOrderImage = My.Resources.Resources.picOrderImage
                End If
                Return mpicOrderImage
            End SyncLock
        End Get
    End Property
    ''' <summary>
    ''' LAMP_ERROR at 18x17 and 36x34 are declared here, away from their size groups above.
    ''' Placement does not affect behaviour, since callers look images up by property name.
    ''' </summary>
    Private mLAMP_ERROR_18x17 As System.Drawing.Image = Nothing
    Public ReadOnly Property LAMP_ERROR_18x17() As System.Drawing.Image
        Get
            SyncLock LockObject
                If (mLAMP_ERROR_18x17 Is Nothing) Then
                    mLAMP_ERROR_18x17 = My.Resources.Resources.LAMP_ERROR_18x17
                End If
                Return mLAMP_ERROR_18x17
            End SyncLock
        End Get
    End Property
    Private mLAMP_ERROR_36x34 As System.Drawing.Image = Nothing
    Public ReadOnly Property LAMP_ERROR_36x34() As System.Drawing.Image
        Get
            SyncLock LockObject
                If (mLAMP_ERROR_36x34 Is Nothing) Then
                    mLAMP_ERROR_36x34 = My.Resources.Resources.LAMP_ERROR_36x34
                End If
                Return mLAMP_ERROR_36x34
            End SyncLock
        End Get
    End Property
    ''' <summary>
    ''' COUNTER at 18x17 matches by name LAMP_COUNTER_36x34 in the 36x34 group.
    ''' </summary>
    Private mLAMP_COUNTER_18x17 As System.Drawing.Image = Nothing
    Public ReadOnly Property LAMP_COUNTER_18x17() As System.Drawing.Image
        Get
            SyncLock LockObject
                If (mLAMP_COUNTER_18x17 Is Nothing) Then
                    mLAMP_COUNTER_18x17 = My.Resources.Resources.LAMP_COUNTER_18x17
                End If
                Return mLAMP_COUNTER_18x17
            End SyncLock
        End Get
    End Property
    ''' <summary>
    ''' BASE images exist only at 18x17 and 36x34, both declared here.
    ''' </summary>
    Private mLAMP_BASE_18x17 As System.Drawing.Image = Nothing
    Public ReadOnly Property LAMP_BASE_18x17() As System.Drawing.Image
        Get
            SyncLock LockObject
                If (mLAMP_BASE_18x17 Is Nothing) Then
                    mLAMP_BASE_18x17 = My.Resources.Resources.LAMP_BASE_18x17
                End If
                Return mLAMP_BASE_18x17
            End SyncLock
        End Get
    End Property
    Private mLAMP_BASE_36x34 As System.Drawing.Image = Nothing
    Public ReadOnly Property LAMP_BASE_36x34() As System.Drawing.Image
        Get
            SyncLock LockObject
                If (mLAMP_BASE_36x34 Is Nothing) Then
                    mLAMP_BASE_36x34 = My.Resources.Resources.LAMP_BASE_36x34
                End If
                Return mLAMP_BASE_36x34
            End SyncLock
        End Get
    End Property
    ''' <summary>
    ''' CONTROL_CAPTION_430 is the third 430 caption variant, with CONTROL_CAPTION_HOT_430 and
    ''' Caption_430x32 near the top of the class.
    ''' </summary>
    Private mCONTROL_CAPTION_430 As System.Drawing.Image = Nothing
    Public ReadOnly Property CONTROL_CAPTION_430() As System.Drawing.Image
        Get
            SyncLock LockObject
                If (mCONTROL_CAPTION_430 Is Nothing) Then
                    mCONTROL_CAPTION_430 = My.Resources.Resources.CONTROL_CAPTION_430
                End If
                Return mCONTROL_CAPTION_430
            End SyncLock
        End Get
    End Property
    ''' <summary>
    ''' Matches exit22xp1 by name only and uses its own slot and resource.
    ''' </summary>
    Private mexit22xp As System.Drawing.Image = Nothing
    Public ReadOnly Property exit22xp() As System.Drawing.Image
        Get
            SyncLock LockObject
                If (mexit22xp Is Nothing) Then
                    mexit22xp = My.Resources.Resources.exit22xp
                End If
                Return mexit22xp
            End SyncLock
        End Get
    End Property
    ''' <summary>
    ''' Every Report image from here on is 32x32 by name except ProductivenessGraphReport, whose
    ''' name has no size. Each is a separate lazily loaded slot.
    ''' </summary>
    Private mReportOrderCustomImage32x32 As System.Drawing.Image = Nothing
    Public ReadOnly Property ReportOrderCustomImage32x32() As System.Drawing.Image
        Get
            SyncLock LockObject
                If (mReportOrderCustomImage32x32 Is Nothing) Then
                    mReportOrderCustomImage32x32 = My.Resources.Resources.ReportOrderCustomImage32x32
                End If
                Return mReportOrderCustomImage32x32
            End SyncLock
        End Get
    End Property
    Private mReportOrderDefaultImage32x32 As System.Drawing.Image = Nothing
    Public ReadOnly Property ReportOrderDefaultImage32x32() As System.Drawing.Image
        Get
            SyncLock LockObject
                If (mReportOrderDefaultImage32x32 Is Nothing) Then
                    mReportOrderDefaultImage32x32 = My.Resources.Resources.ReportOrderDefaultImage32x32
                End If
                Return mReportOrderDefaultImage32x32
            End SyncLock
        End Get
    End Property
    ''' <summary>
    ''' ProductivenessGraphReport has no size in its name. The image is returned at whatever size
    ''' the resource holds.
    ''' </summary>
    Private mProductivenessGraphReport As System.Drawing.Image = Nothing
    Public ReadOnly Property ProductivenessGraphReport() As System.Drawing.Image
        Get
            SyncLock LockObject
                If (mProductivenessGraphReport Is Nothing) Then
                    mProductivenessGraphReport = My.Resources.Resources.ProductivenessGraphReport
                End If
                Return mProductivenessGraphReport
            End SyncLock
        End Get
    End Property
    Private mReportProductivenessDetail32x32 As System.Drawing.Image = Nothing
    Public ReadOnly Property ReportProductivenessDetail32x32() As System.Drawing.Image
        Get
            SyncLock LockObject
                If (mReportProductivenessDetail32x32 Is Nothing) Then
                    mReportProductivenessDetail32x32 = My.Resources.Resources.ReportProductivenessDetail32x32
                End If
                Return mReportProductivenessDetail32x32
            End SyncLock
        End Get
    End Property
    Private mReportFaultConditionImage32x32 As System.Drawing.Image = Nothing
    Public ReadOnly Property ReportFaultConditionImage32x32() As System.Drawing.Image
        Get
            SyncLock LockObject
                If (mReportFaultConditionImage32x32 Is Nothing) Then
                    mReportFaultConditionImage32x32 = My.Resources.Resources.ReportFaultConditionImage32x32
                End If
                Return mReportFaultConditionImage32x32
            End SyncLock
        End Get
    End Property
    Private mReportSlaveRuntimeGraph32x32 As System.Drawing.Image = Nothing
    Public ReadOnly Property ReportSlaveRuntimeGraph32x32() As System.Drawing.Image
        Get
            SyncLock LockObject
                If (mReportSlaveRuntimeGraph32x32 Is Nothing) Then
                    mReportSlaveRuntimeGraph32x32 = My.Resources.Resources.ReportSlaveRuntimeGraph32x32
                End If
                Return mReportSlaveRuntimeGraph32x32
            End SyncLock
        End Get
    End Property
    Private mReportCounterImage32x32 As System.Drawing.Image = Nothing
    Public ReadOnly Property ReportCounterImage32x32() As System.Drawing.Image
        Get
            SyncLock LockObject
                If (mReportCounterImage32x32 Is Nothing) Then
                    mReportCounterImage32x32 = My.Resources.Resources.ReportCounterImage32x32
                End If
                Return mReportCounterImage32x32
            End SyncLock
        End Get
    End Property
    Private mReportCommentImage32x32 As System.Drawing.Image = Nothing
    Public ReadOnly Property ReportCommentImage32x32() As System.Drawing.Image
        Get
            SyncLock LockObject
                If (mReportCommentImage32x32 Is Nothing) Then
                    mReportCommentImage32x32 = My.Resources.Resources.ReportCommentImage32x32
                End If
                Return mReportCommentImage32x32
            End SyncLock
        End Get
    End Property
    Private mReportStateImage32x32 As System.Drawing.Image = Nothing
    Public ReadOnly Property ReportStateImage32x32() As System.Drawing.Image
        Get
            SyncLock LockObject
                If (mReportStateImage32x32 Is Nothing) Then
                    mReportStateImage32x32 = My.Resources.Resources.ReportStateImage32x32
                End If
                Return mReportStateImage32x32
            End SyncLock
        End Get
    End Property
    ''' <summary>
    ''' Last getter that uses LockObject. The four getters after it fill their fields without it.
    ''' </summary>
    Private mReportControlCenterStates32x32 As System.Drawing.Image = Nothing
    Public ReadOnly Property ReportControlCenterStates32x32() As System.Drawing.Image
        Get
            SyncLock LockObject
                If (mReportControlCenterStates32x32 Is Nothing) Then
                    mReportControlCenterStates32x32 = My.Resources.Resources.ReportControlCenterStates32x32
                End If
                Return mReportControlCenterStates32x32
            End SyncLock
        End Get
    End Property

    ''' <summary>
    ''' From here on the getters test and fill their field without taking LockObject. Through
    ''' Instance each thread has its own cache, so this makes no difference there. On a cache
    ''' reference shared across threads, two readers could both see Nothing and both load, and the
    ''' later store would be the one kept.
    ''' </summary>
    Private mEmptyView16x16 As System.Drawing.Image = Nothing
    Public ReadOnly Property EmptyView16x16() As System.Drawing.Image
        Get
            If (mEmptyView16x16 Is Nothing) Then
                ' The property name differs from the resource read: EmptyView16x16 returns
                ' ViewGeneral_16x16. Searching for only one of the two names will not show the
                ' link between them.
                mEmptyView16x16 = My.Resources.Resources.ViewGeneral_16x16
            End If
            Return mEmptyView16x16
        End Get
    End Property

    ''' <summary>
    ''' 32x32 counterpart of EmptyView16x16, likewise backed by a ViewGeneral resource.
    ''' </summary>
    Private mEmptyView32x32 As System.Drawing.Image = Nothing
    Public ReadOnly Property EmptyView32x32() As System.Drawing.Image
        Get
            If (mEmptyView32x32 Is Nothing) Then
                mEmptyView32x32 = My.Resources.Resources.ViewGeneral_32x32
            End If
            Return mEmptyView32x32
        End Get
    End Property

    ''' <summary>
    ''' ReloadAuto32x32 reads Reload_Auto__32x32, whose resource name has a double underscore; the
    ''' property name drops both underscores.
    ''' </summary>
    Private mReloadAuto32x32 As System.Drawing.Image = Nothing
    Public ReadOnly Property ReloadAuto32x32() As System.Drawing.Image
        Get
            If (mReloadAuto32x32 Is Nothing) Then
                mReloadAuto32x32 = My.Resources.Resources.Reload_Auto__32x32
            End If
            Return mReloadAuto32x32
        End Get
    End Property

    ''' <summary>
    ''' Reload32x32 maps to Reload_32x32 and, like the three getters above it, runs without the
    ''' lock.
    ''' </summary>
    Private mReload32x32 As System.Drawing.Image = Nothing
    Public ReadOnly Property Reload32x32() As System.Drawing.Image
        Get
            If (mReload32x32 Is Nothing) Then
                mReload32x32 = My.Resources.Resources.Reload_32x32
            End If
            Return mReload32x32
        End Get
    End Property

End Class
