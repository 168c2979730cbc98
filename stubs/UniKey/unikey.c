/*
 * Stand-in for UniKey.DLL, the driver library of the USB licence dongle that
 * 002_GarroRen/src/BelroroUniKey.vb calls through DllImport("UniKey.DLL").
 *
 * No dongle is attached on this machine, so every entry point answers
 * ERROR_UNIKEY_NOT_FOUND (200, BelroroUniKey.UK_Msg) and writes nothing back.
 * The licence check stays in force: no key is found, so nothing passes it.
 *
 * The exports are exactly the DllImport entry points of BelroroUniKey.vb, each
 * argument a pointer because every VB parameter is ByRef
 * (UShort = uint16_t, UInteger = uint32_t, Long = int64_t, Byte = uint8_t).
 */
#include <stdint.h>

#define ERROR_UNIKEY_NOT_FOUND 200

#define EXPORT __attribute__((visibility("default")))

typedef uint16_t u16;
typedef uint32_t u32;
typedef int64_t i64;
typedef uint8_t u8;

EXPORT int UniKey_Find(u16 *pHandle, u32 *pPassword1, u32 *pPassword2) { return ERROR_UNIKEY_NOT_FOUND; }
EXPORT int UniKey_Find_Next(u16 *pHandle, u32 *pPassword1, u32 *pPassword2) { return ERROR_UNIKEY_NOT_FOUND; }
EXPORT int UniKey_Lock(u16 *pHandle) { return ERROR_UNIKEY_NOT_FOUND; }
EXPORT int UniKey_UnLock(u16 *pHandle) { return ERROR_UNIKEY_NOT_FOUND; }
EXPORT int UniKey_User_Logon(u16 *pHandle, u16 *pPassword1, u16 *pPassword2) { return ERROR_UNIKEY_NOT_FOUND; }
EXPORT int UniKey_Vender_Logon(u16 *pHandle, u16 *pPassword1, u16 *pPassword2, u16 *pPassword3, u16 *pPassword4) { return ERROR_UNIKEY_NOT_FOUND; }
EXPORT int UniKey_Logoff(u16 *pHandle) { return ERROR_UNIKEY_NOT_FOUND; }
EXPORT int UniKey_Get_Type(u16 *pHandle, u32 *pType) { return ERROR_UNIKEY_NOT_FOUND; }
EXPORT int UniKey_Read_Memory(u16 *pHandle, u16 *pStartAddress, u16 *pBufferLength, u8 *buffer) { return ERROR_UNIKEY_NOT_FOUND; }
EXPORT int UniKey_Write_Memory(u16 *pHandle, u16 *pStartAddress, u16 *pBufferLength, u8 *buffer) { return ERROR_UNIKEY_NOT_FOUND; }
EXPORT int UniKey_Random(u16 *pHandle, u16 *pReturn1, u16 *pReturn2, u16 *pReturn3, i64 *pReturn4) { return ERROR_UNIKEY_NOT_FOUND; }
EXPORT int UniKey_Seed(u16 *pHandle, u32 *pSeed, u16 *pReturn1, u16 *pReturn2, u16 *pReturn3, u16 *pReturn4) { return ERROR_UNIKEY_NOT_FOUND; }
EXPORT int UniKey_Write_SoftID(u16 *pHandle, u32 *pSoftID) { return ERROR_UNIKEY_NOT_FOUND; }
EXPORT int UniKey_Read_SoftID(u16 *pHandle, u32 *pSoftID) { return ERROR_UNIKEY_NOT_FOUND; }
EXPORT int UniKey_Set_Module(u16 *pHandle, u16 *pModule, u16 *pValue, u16 *pDecrease) { return ERROR_UNIKEY_NOT_FOUND; }
EXPORT int UniKey_Get_Module(u16 *pHandle, u16 *pModule, u16 *pValue) { return ERROR_UNIKEY_NOT_FOUND; }
EXPORT int UniKey_Check_Module(u16 *pHandle, u16 *pModule, u16 *pValue, u16 *pDecrease) { return ERROR_UNIKEY_NOT_FOUND; }
EXPORT int UniKey_Write_Arithmetic(u16 *pHandle, u16 *pStartAddress, u8 *pBuffer) { return ERROR_UNIKEY_NOT_FOUND; }
EXPORT int UniKey_Calculate1(u16 *pHandle, u32 *pStartAddress, u32 *pModule, u16 *pRegisterA, u16 *pRegisterB, u16 *pRegisterC, u16 *pRegisterD) { return ERROR_UNIKEY_NOT_FOUND; }
EXPORT int UniKey_Calculate2(u16 *pHandle, u32 *pStartAddress, u32 *pModule, u16 *pRegisterA, u16 *pRegisterB, u16 *pRegisterC, u16 *pRegisterD) { return ERROR_UNIKEY_NOT_FOUND; }
EXPORT int UniKey_Calculate3(u16 *pHandle, u32 *pStartAddress, u32 *pModule, u16 *pRegisterA, u16 *pRegisterB, u16 *pRegisterC, u16 *pRegisterD) { return ERROR_UNIKEY_NOT_FOUND; }
EXPORT int UniKey_Module_Decrase(u16 *pHandle, u16 *pModule) { return ERROR_UNIKEY_NOT_FOUND; }
EXPORT int UniKey_Generate_New_Password(u16 *pHandle, u32 *pSeed, u16 *pPassword1, u16 *pPassword2, u16 *pPassword3, u16 *pPassword4) { return ERROR_UNIKEY_NOT_FOUND; }
EXPORT int UniKey_Generate_Key(u16 *pHandle, u32 *pKeyNumber) { return ERROR_UNIKEY_NOT_FOUND; }
EXPORT int UniKey_Encrypt(u16 *pHandle, u32 *pKeyNumber, u32 *pBufferLength, u8 *pBuffer) { return ERROR_UNIKEY_NOT_FOUND; }
EXPORT int UniKey_Decrypt(u16 *pHandle, u32 *pKeyNumber, u32 *pBufferLength, u8 *pBuffer) { return ERROR_UNIKEY_NOT_FOUND; }
EXPORT int UniKey_MD5(u16 *pHandle, u32 *pBufferLength, u8 *pBuffer) { return ERROR_UNIKEY_NOT_FOUND; }
EXPORT int UniKey_Write_UpdateTag(u16 *pHandle, u32 *pUpdateTag) { return ERROR_UNIKEY_NOT_FOUND; }
EXPORT int UniKey_Read_UpdateTag(u16 *pHandle, u32 *pUpdateTag) { return ERROR_UNIKEY_NOT_FOUND; }
EXPORT int UniKey_Set_Time(u16 *pHandle, u32 *pYear, u32 *pMonth, u16 *pDay, u16 *pHour, u16 *pMinute, u16 *pSecond) { return ERROR_UNIKEY_NOT_FOUND; }
EXPORT int UniKey_Set_Time_Now(u16 *pHandle) { return ERROR_UNIKEY_NOT_FOUND; }
EXPORT int UniKey_Get_Time(u16 *pHandle, u32 *pYear, u32 *pMonth, u16 *pDay, u16 *pHour, u16 *pMinute, u16 *pSecond) { return ERROR_UNIKEY_NOT_FOUND; }
EXPORT int UniKey_Erase_Time_Module(u16 *pHandle, u32 *pModule) { return ERROR_UNIKEY_NOT_FOUND; }
EXPORT int UniKey_Set_Time_Module_Start_Time(u16 *pHandle, u32 *pModule, u16 *pYear, u16 *pMonth, u16 *pDay, u16 *pHour) { return ERROR_UNIKEY_NOT_FOUND; }
EXPORT int UniKey_Set_Time_Module_Start_Time_Now(u16 *pHandle, u32 *pModule) { return ERROR_UNIKEY_NOT_FOUND; }
EXPORT int UniKey_Set_Time_Module_Start_Time_Now_PC(u16 *pHandle, u32 *pModule) { return ERROR_UNIKEY_NOT_FOUND; }
EXPORT int UniKey_Set_Time_Module_End_Time(u16 *pHandle, u32 *pModule, u16 *pYear, u16 *pMonth, u16 *pDay, u16 *pHour) { return ERROR_UNIKEY_NOT_FOUND; }
EXPORT int UniKey_Set_Time_Module_Duration(u16 *pHandle, u32 *pModule, u32 *pDays, u16 *pHours) { return ERROR_UNIKEY_NOT_FOUND; }
EXPORT int UniKey_Check_Time_Module(u16 *pHandle, u32 *pModule, u16 *pYear, u16 *pMonth, u16 *pDay, u16 *pHour) { return ERROR_UNIKEY_NOT_FOUND; }
EXPORT int UniKey_Check_Time_Module_Now(u16 *pHandle, u32 *pModule, u32 *RemainDays, u16 *RemainHours) { return ERROR_UNIKEY_NOT_FOUND; }
EXPORT int UniKey_Check_Time_Module_Now_PC(u16 *pHandle, u32 *pModule) { return ERROR_UNIKEY_NOT_FOUND; }
EXPORT int UniKey_Get_Version(u16 *pHandle, u32 *lp1) { return ERROR_UNIKEY_NOT_FOUND; }
