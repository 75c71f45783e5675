/* Stand-in for fusion.dll's GAC enumeration API (CreateAssemblyEnum with the IAssemblyEnum and
 * IAssemblyName objects it hands out), which exists only on Windows. It enumerates Mono's GAC,
 * laid out as GAC_DIR/<Name>/<Version>_<Culture>_<PublicKeyToken>/. The objects are IUnknown
 * vtables in the slot order of the System.GAC interfaces; the slots nothing calls answer E_NOTIMPL. */
#include <dirent.h>
#include <stdint.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>

#define GAC_DIR "/usr/lib/mono/gac"
#define S_OK 0
#define S_FALSE 1
#define E_NOTIMPL ((int32_t)0x80004001)
#define E_NOINTERFACE ((int32_t)0x80004002)
#define E_INSUFFICIENT_BUFFER ((int32_t)0x8007007A)
#define E_FAIL ((int32_t)0x80004005)
#define ASM_NAME_PUBLIC_KEY_TOKEN 1
#define ASM_NAME_CULTURE 8

typedef struct { uint32_t d1; uint16_t d2, d3; uint8_t d4[8]; } GUID;
static const GUID IID_IUnknown = { 0x00000000, 0x0000, 0x0000, { 0xC0, 0, 0, 0, 0, 0, 0, 0x46 } };
static const GUID IID_IAssemblyName = { 0xCD193BC0, 0xB4BC, 0x11D2, { 0x98, 0x33, 0x00, 0xC0, 0x4F, 0xC3, 0x1D, 0x2E } };
static const GUID IID_IAssemblyEnum = { 0x21B8916C, 0xF28E, 0x11D2, { 0xA4, 0x73, 0x00, 0xC0, 0x4F, 0x8E, 0xF4, 0x48 } };

typedef struct {
	char name[256], culture[64];
	unsigned short version[4];
	uint8_t token[8];
	int tokenLength;
} Entry;

typedef struct { void **vtbl; int refs; const GUID *iid; Entry entry; } AsmName;
typedef struct { void **vtbl; int refs; const GUID *iid; Entry *entries; int count, next; } AsmEnum;
typedef struct { void **vtbl; int refs; const GUID *iid; } Unknown;

static int32_t QueryInterface(Unknown *self, const GUID *iid, void **out)
{
	if (memcmp(iid, &IID_IUnknown, sizeof(GUID)) && memcmp(iid, self->iid, sizeof(GUID))) {
		*out = NULL;
		return E_NOINTERFACE;
	}
	*out = self;
	self->refs++;
	return S_OK;
}

static uint32_t AddRef(Unknown *self) { return ++self->refs; }

static uint32_t ReleaseName(AsmName *self)
{
	int refs = --self->refs;
	if (refs == 0)
		free(self);
	return refs;
}

static int32_t NotImplemented(void) { return E_NOTIMPL; }

/* Copies a string as UTF-16 into buf when *pcch (characters, terminator included) is large enough. */
static int32_t CopyString(const char *text, uint16_t *buf, uint32_t *pcch)
{
	uint32_t needed = strlen(text) + 1;
	if (buf == NULL || *pcch < needed) {
		*pcch = needed;
		return E_INSUFFICIENT_BUFFER;
	}
	for (uint32_t i = 0; i < needed; i++)
		buf[i] = (unsigned char)text[i];
	*pcch = needed;
	return S_OK;
}

static int32_t GetProperty(AsmName *self, int id, void *pv, uint32_t *pcb)
{
	uint8_t value[sizeof self->entry.culture * 2];
	uint32_t size;
	if (id == ASM_NAME_PUBLIC_KEY_TOKEN) {
		size = self->entry.tokenLength;
		memcpy(value, self->entry.token, size);
	} else if (id == ASM_NAME_CULTURE) {
		size = (strlen(self->entry.culture) + 1) * 2;
		for (uint32_t i = 0; i < size / 2; i++) {
			value[2 * i] = self->entry.culture[i];
			value[2 * i + 1] = 0;
		}
	} else {
		return E_NOTIMPL;
	}
	if (pv == NULL || *pcb < size) {
		*pcb = size;
		return E_INSUFFICIENT_BUFFER;
	}
	memcpy(pv, value, size);
	*pcb = size;
	return S_OK;
}

static int32_t GetDisplayName(AsmName *self, uint16_t *buf, uint32_t *pcch, uint32_t flags)
{
	const Entry *e = &self->entry;
	char text[512], token[17] = "";
	for (int i = 0; i < e->tokenLength; i++)
		sprintf(token + 2 * i, "%02x", e->token[i]);
	snprintf(text, sizeof text, "%s, Version=%u.%u.%u.%u, Culture=%s, PublicKeyToken=%s", e->name,
		e->version[0], e->version[1], e->version[2], e->version[3],
		e->culture[0] ? e->culture : "neutral", e->tokenLength ? token : "null");
	return CopyString(text, buf, pcch);
}

static int32_t GetName(AsmName *self, uint32_t *pcch, uint16_t *buf)
{
	return CopyString(self->entry.name, buf, pcch);
}

static int32_t GetVersion(AsmName *self, uint32_t *hi, uint32_t *lo)
{
	*hi = (uint32_t)self->entry.version[0] << 16 | self->entry.version[1];
	*lo = (uint32_t)self->entry.version[2] << 16 | self->entry.version[3];
	return S_OK;
}

/* QueryInterface, AddRef, Release, SetProperty, GetProperty, Finalize, GetDisplayName,
 * BindToObject, GetName, GetVersion, IsEqual, Clone */
static void *nameVtbl[] = { QueryInterface, AddRef, ReleaseName, NotImplemented, GetProperty, NotImplemented,
	GetDisplayName, NotImplemented, GetName, GetVersion, NotImplemented, NotImplemented };

static uint32_t ReleaseEnum(AsmEnum *self)
{
	int refs = --self->refs;
	if (refs == 0) {
		free(self->entries);
		free(self);
	}
	return refs;
}

static int32_t GetNextAssembly(AsmEnum *self, void *reserved, AsmName **ppName, uint32_t flags)
{
	*ppName = NULL;
	if (self->next >= self->count)
		return S_FALSE;
	AsmName *name = calloc(1, sizeof *name);
	name->vtbl = nameVtbl;
	name->refs = 1;
	name->iid = &IID_IAssemblyName;
	name->entry = self->entries[self->next++];
	*ppName = name;
	return S_OK;
}

/* QueryInterface, AddRef, Release, GetNextAssembly */
static void *enumVtbl[] = { QueryInterface, AddRef, ReleaseEnum, GetNextAssembly };

/* Reads "<Version>_<Culture>_<Token>", e.g. "4.0.0.0__b77a5c561934e089". */
static int ParseFolder(const char *folder, Entry *e)
{
	const char *culture = strchr(folder, '_');
	const char *token = culture ? strchr(culture + 1, '_') : NULL;
	if (token == NULL || (size_t)(token - culture - 1) >= sizeof e->culture)
		return 0;
	if (sscanf(folder, "%hu.%hu.%hu.%hu_", &e->version[0], &e->version[1], &e->version[2], &e->version[3]) != 4)
		return 0;
	memcpy(e->culture, culture + 1, token - culture - 1);
	e->culture[token - culture - 1] = 0;
	e->tokenLength = 0;
	for (token++; e->tokenLength < 8 && sscanf(token, "%2hhx", &e->token[e->tokenLength]) == 1; token += 2)
		e->tokenLength++;
	return 1;
}

int32_t CreateAssemblyEnum(AsmEnum **ppEnum, void *pUnkReserved, void *pName, uint32_t dwFlags, void *pvReserved)
{
	struct dirent **names;
	int numNames = scandir(GAC_DIR, &names, NULL, alphasort);
	*ppEnum = NULL;
	if (numNames < 0)
		return E_FAIL;
	AsmEnum *self = calloc(1, sizeof *self);
	self->vtbl = enumVtbl;
	self->refs = 1;
	self->iid = &IID_IAssemblyEnum;
	for (int i = 0; i < numNames; i++) {
		char path[4096];
		struct dirent **folders;
		int numFolders = -1;
		if (names[i]->d_name[0] != '.' && strlen(names[i]->d_name) < sizeof self->entries->name) {
			snprintf(path, sizeof path, "%s/%s", GAC_DIR, names[i]->d_name);
			numFolders = scandir(path, &folders, NULL, alphasort);
		}
		for (int j = 0; j < numFolders; j++) {
			Entry e;
			if (folders[j]->d_name[0] != '.' && ParseFolder(folders[j]->d_name, &e)) {
				strcpy(e.name, names[i]->d_name);
				self->entries = realloc(self->entries, (self->count + 1) * sizeof e);
				self->entries[self->count++] = e;
			}
			free(folders[j]);
		}
		if (numFolders >= 0)
			free(folders);
		free(names[i]);
	}
	free(names);
	*ppEnum = self;
	return S_OK;
}
